Partial Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label35 As Label
    Friend WithEvents txtG1occup As TextBox
    Friend WithEvents txtG1name As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents txtG1address As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents txtG1city As TextBox
    Friend WithEvents Label46 As Label
    Friend WithEvents txtG1phone As TextBox
    Friend WithEvents txtG1mobile As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents txtG2occup As TextBox
    Friend WithEvents txtG2name As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents txtG2address As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents txtG2city As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents txtG2phone As TextBox
    Friend WithEvents txtG2mobile As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents listG2 As CheckedListBox
    Friend WithEvents listG1 As CheckedListBox
    Friend WithEvents DGV_Doc As DataGridView
    Friend WithEvents btnDocumentAddUpdate As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label42 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents txtDocumentName As TextBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents colImage As DataGridViewImageColumn
    Friend WithEvents imgName As DataGridViewTextBoxColumn
    Friend WithEvents docName As DataGridViewTextBoxColumn
    Friend WithEvents sno As DataGridViewTextBoxColumn
    Friend WithEvents voucher As DataGridViewTextBoxColumn
    Friend WithEvents btnImageAddNew As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents EditToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
End Class
