Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item-group import: each row's group (BI_COMP) is added to the item groups unless a group
    ''' of that name exists; a mapped category or salt column is added to its list the same way.
    ''' </summary>
    Private Sub Import_Group()
        Variable_List_Item()
        arr("BI_CATEG") = ""
        arr("BI_SALT") = ""
        Import_Rows("GROUP", Sub(con)
                                 If Trim(arr("BI_COMP")).Length > 0 Then DataTransferAll.CreateGroupCateg(Trim(arr("BI_COMP")), "GROUP")
                                 If Trim(arr("BI_CATEG")).Length > 0 Then DataTransferAll.CreateGroupCateg(Trim(arr("BI_CATEG")), "CATEG")
                                 If Trim(arr("BI_SALT")).Length > 0 Then DataTransferAll.CreateGroupCateg(Trim(arr("BI_SALT")), "SALT")
                             End Sub)
    End Sub

End Class
