''' <summary>
''' Table class contract: write operations report success as a Boolean, and the reads return
''' DataTables.
''' </summary>
Public Interface ICommonDBAccess

    Function Insert() As Boolean

    Function Update() As Boolean

    Function Delete() As Boolean

    Function SelectOne() As DataTable

    Function SelectAll() As DataTable

End Interface
