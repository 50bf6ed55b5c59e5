''' <summary>
''' Execution contexts of a class object, with the Windows SDK's values.
''' </summary>
<Flags()> _
Friend Enum CLSCTX
    LOCAL_SERVER = 4
End Enum

''' <summary>
''' How a registered class object may be used, with the Windows SDK's values.
''' </summary>
<Flags()> _
Friend Enum REGCLS
    MULTIPLEUSE = 1
    SUSPENDED = 4
End Enum
