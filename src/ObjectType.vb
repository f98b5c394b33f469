Friend Enum ObjectType
    All = 1
    User
    Computer
    Contact
    Group
    OU
    ''' <summary>
    ''' Group is 5 and OU is 6, so no member has 7.
    ''' </summary>
    Other = 8
End Enum
