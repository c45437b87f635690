Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    Friend WithEvents CbDONo As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colDONo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDODate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCommercialFlag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSONo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustomer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHandlingClass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFacility As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPlant As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustPONo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProdctNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCommodity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpecCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCoating As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOiling As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colThick As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWidth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLength1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLength2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCurrency As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustSect As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDcSeqNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustSpec As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
