Namespace RenreNo
Partial Class TouchView
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TouchView))
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVOrders = New System.Windows.Forms.DataGridView()
        Me.OrderIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderTimeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintValCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ReadyCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DeliveryValCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NotificationValCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CustomerNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuestNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderTypeIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeliveryTypeIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGVPayBillOrders = New System.Windows.Forms.DataGridView()
        Me.OrderIDCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderNumberCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderTimeCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintValCol1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ReadyCol1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DeliveryValCol1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NotificationValCol1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CustomerNameCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuestNumberCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderTypeIDCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeliveryTypeIDCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGVCanceledOrders = New System.Windows.Forms.DataGridView()
        Me.OrderIDCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderNumberCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderTimeCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintValCol2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ReadyCol2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DeliveryValCol2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NotificationValCol2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CustomerNameCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuestNumberCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderTypeIDCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeliveryTypeIDCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NotCanceledOrderTxt = New System.Windows.Forms.TextBox()
        Me.PayBilledOrderTxt = New System.Windows.Forms.TextBox()
        Me.CanceledOrderTxt = New System.Windows.Forms.TextBox()
        Me.DGVSelectedGoods = New System.Windows.Forms.DataGridView()
        Me.GoodIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Radif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KindIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.IncreaseCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DecreaseCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.PriceCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountPerCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PackingIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BespokenIDsCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ScoopIDsCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PackingDiscountCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LbTotalPriceUnit = New System.Windows.Forms.Label()
        Me.OrderTimeTxt = New System.Windows.Forms.TextBox()
        Me.TotalPriceTxt = New System.Windows.Forms.TextBox()
        Me.StatusTxt = New System.Windows.Forms.TextBox()
        Me.LbTotalPrice = New System.Windows.Forms.Label()
        Me.OrderNumberTxt = New System.Windows.Forms.TextBox()
        Me.SearchNumber = New System.Windows.Forms.TextBox()
        Me.LbOrderNo = New System.Windows.Forms.Label()
        Me.CustomerInfoText = New System.Windows.Forms.TextBox()
        Me.YEARCOMBOS = New System.Windows.Forms.ComboBox()
        Me.DAYCOMBOS = New System.Windows.Forms.ComboBox()
        Me.MONTHCOMBOS = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CBNowDate = New System.Windows.Forms.CheckBox()
        Me.LineButt1 = New System.Windows.Forms.Button()
        Me.LineButt2 = New System.Windows.Forms.Button()
        Me.Lb_Tel = New System.Windows.Forms.Label()
        Me.TelNumber1 = New System.Windows.Forms.Label()
        Me.TelNumber2 = New System.Windows.Forms.Label()
        Me.Lb_CustomerCode = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CustomerCode2 = New System.Windows.Forms.Label()
        Me.CustomerCode1 = New System.Windows.Forms.Label()
        Me.CustomerName2 = New System.Windows.Forms.Label()
        Me.CustomerName1 = New System.Windows.Forms.Label()
        Me.CustomOrder1 = New System.Windows.Forms.Button()
        Me.CustomOrder2 = New System.Windows.Forms.Button()
        Me.SearchCode = New System.Windows.Forms.TextBox()
        Me.CustomOrder0 = New System.Windows.Forms.Button()
        Me.CustomerName0 = New System.Windows.Forms.Label()
        Me.CustomerCode0 = New System.Windows.Forms.Label()
        Me.TelNumber0 = New System.Windows.Forms.Label()
        Me.LineButt0 = New System.Windows.Forms.Button()
        Me.BespokenTxt = New System.Windows.Forms.TextBox()
        Me.ElseBespokenTxt = New System.Windows.Forms.TextBox()
        Me.ElseBespokenLab = New System.Windows.Forms.Label()
        Me.LbDiscountUnit = New System.Windows.Forms.Label()
        Me.DiscountTxt = New System.Windows.Forms.TextBox()
        Me.LbDiscount = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Butt_CashierOrder = New System.Windows.Forms.Button()
        Me.Butt_KioskOrder = New System.Windows.Forms.Button()
        Me.Butt_NetOrder = New System.Windows.Forms.Button()
        Me.StoreButt = New System.Windows.Forms.Button()
        Me.CustomersButt = New System.Windows.Forms.Button()
        Me.LeftandRight = New System.Windows.Forms.Button()
        Me.GoodsButt = New System.Windows.Forms.Button()
        Me.AccountingButt = New System.Windows.Forms.Button()
        Me.StoreSettingButt = New System.Windows.Forms.Button()
        Me.ReportButt = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.OrderInfo = New System.Windows.Forms.Button()
        Me.ReportReciepcButt = New System.Windows.Forms.Button()
        Me.ReportNumberButt = New System.Windows.Forms.Button()
        Me.ReporPriceButt = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SearchTel = New System.Windows.Forms.TextBox()
        Me.PrintButt = New System.Windows.Forms.Button()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.CalButt = New System.Windows.Forms.Button()
        Me.BespokenButt = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OfficialPrintButt = New System.Windows.Forms.Button()
        Me.AboutUsButt = New System.Windows.Forms.Button()
        Me.PanelCallerID = New System.Windows.Forms.Panel()
        Me.CustomerCode4 = New System.Windows.Forms.Label()
        Me.CustomerCode3 = New System.Windows.Forms.Label()
        Me.CustomOrder3 = New System.Windows.Forms.Button()
        Me.CustomOrder4 = New System.Windows.Forms.Button()
        Me.CustomEdit3 = New System.Windows.Forms.Button()
        Me.CustomEdit4 = New System.Windows.Forms.Button()
        Me.LineButt3 = New System.Windows.Forms.Button()
        Me.LineButt4 = New System.Windows.Forms.Button()
        Me.TelNumber3 = New System.Windows.Forms.Label()
        Me.TelNumber4 = New System.Windows.Forms.Label()
        Me.CustomerName3 = New System.Windows.Forms.Label()
        Me.CustomerName4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CustomEdit1 = New System.Windows.Forms.Button()
        Me.CustomEdit2 = New System.Windows.Forms.Button()
        Me.CustomEdit0 = New System.Windows.Forms.Button()
        Me.SearchName = New System.Windows.Forms.TextBox()
        Me.PanelTable = New System.Windows.Forms.Panel()
        Me.ReadyButt = New System.Windows.Forms.Button()
        Me.DeliveryButt = New System.Windows.Forms.Button()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.RadioMosh = New System.Windows.Forms.RadioButton()
        Me.RadioPakat = New System.Windows.Forms.RadioButton()
        Me.Reset = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.CancelButt = New System.Windows.Forms.Button()
        Me.PayBillButt = New System.Windows.Forms.Button()
        Me.Search = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.SaloonButt = New System.Windows.Forms.Button()
        Me.Courier = New System.Windows.Forms.Button()
        Me.Txt_GoodTopic = New System.Windows.Forms.TextBox()
        Me.Lb_Search = New System.Windows.Forms.Label()
        CType(Me.DGVOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVPayBillOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVCanceledOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVSelectedGoods, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCallerID.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVOrders
        '
        Me.DGVOrders.AllowUserToAddRows = False
        Me.DGVOrders.AllowUserToDeleteRows = False
        Me.DGVOrders.BackgroundColor = System.Drawing.Color.White
        Me.DGVOrders.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVOrders.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVOrders.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle33.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVOrders.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.DGVOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVOrders.ColumnHeadersVisible = False
        Me.DGVOrders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OrderIDCol, Me.OrderNumberCol, Me.OrderTimeCol, Me.PrintValCol, Me.ReadyCol, Me.DeliveryValCol, Me.NotificationValCol, Me.CustomerNameCol, Me.GuestNumberCol, Me.OrderTypeIDCol, Me.DeliveryTypeIDCol})
        Me.DGVOrders.EnableHeadersVisualStyles = False
        Me.DGVOrders.Location = New System.Drawing.Point(258, 54)
        Me.DGVOrders.Name = "DGVOrders"
        Me.DGVOrders.ReadOnly = True
        Me.DGVOrders.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVOrders.RowHeadersVisible = False
        DataGridViewCellStyle34.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGVOrders.RowsDefaultCellStyle = DataGridViewCellStyle34
        Me.DGVOrders.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVOrders.Size = New System.Drawing.Size(197, 377)
        Me.DGVOrders.TabIndex = 49
        '
        'OrderIDCol
        '
        Me.OrderIDCol.DataPropertyName = "OrderID"
        Me.OrderIDCol.HeaderText = "شناسه سفارش"
        Me.OrderIDCol.MinimumWidth = 2
        Me.OrderIDCol.Name = "OrderIDCol"
        Me.OrderIDCol.ReadOnly = True
        Me.OrderIDCol.Visible = False
        Me.OrderIDCol.Width = 2
        '
        'OrderNumberCol
        '
        Me.OrderNumberCol.DataPropertyName = "OrderNumber"
        Me.OrderNumberCol.HeaderText = "شماره"
        Me.OrderNumberCol.Name = "OrderNumberCol"
        Me.OrderNumberCol.ReadOnly = True
        Me.OrderNumberCol.Width = 60
        '
        'OrderTimeCol
        '
        Me.OrderTimeCol.DataPropertyName = "OrderTime"
        DataGridViewCellStyle35.Format = "HH:mm"
        Me.OrderTimeCol.DefaultCellStyle = DataGridViewCellStyle35
        Me.OrderTimeCol.HeaderText = "زمان"
        Me.OrderTimeCol.Name = "OrderTimeCol"
        Me.OrderTimeCol.ReadOnly = True
        Me.OrderTimeCol.Width = 60
        '
        'PrintValCol
        '
        Me.PrintValCol.DataPropertyName = "OrderPrintVal"
        Me.PrintValCol.HeaderText = "چاپ"
        Me.PrintValCol.IndeterminateValue = ""
        Me.PrintValCol.Name = "PrintValCol"
        Me.PrintValCol.ReadOnly = True
        Me.PrintValCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrintValCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PrintValCol.Width = 17
        '
        'ReadyCol
        '
        Me.ReadyCol.DataPropertyName = "OrderReady"
        Me.ReadyCol.HeaderText = "آماده"
        Me.ReadyCol.Name = "ReadyCol"
        Me.ReadyCol.ReadOnly = True
        Me.ReadyCol.Visible = False
        Me.ReadyCol.Width = 17
        '
        'DeliveryValCol
        '
        Me.DeliveryValCol.DataPropertyName = "DeliveryVal"
        Me.DeliveryValCol.HeaderText = "پیک"
        Me.DeliveryValCol.Name = "DeliveryValCol"
        Me.DeliveryValCol.ReadOnly = True
        Me.DeliveryValCol.Width = 17
        '
        'NotificationValCol
        '
        Me.NotificationValCol.DataPropertyName = "NotificationVal"
        Me.NotificationValCol.HeaderText = "اعلان"
        Me.NotificationValCol.Name = "NotificationValCol"
        Me.NotificationValCol.ReadOnly = True
        Me.NotificationValCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NotificationValCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.NotificationValCol.Visible = False
        Me.NotificationValCol.Width = 17
        '
        'CustomerNameCol
        '
        Me.CustomerNameCol.DataPropertyName = "Name"
        Me.CustomerNameCol.HeaderText = "نام مشتری"
        Me.CustomerNameCol.Name = "CustomerNameCol"
        Me.CustomerNameCol.ReadOnly = True
        Me.CustomerNameCol.Width = 33
        '
        'GuestNumberCol
        '
        Me.GuestNumberCol.DataPropertyName = "GuestNumber"
        Me.GuestNumberCol.HeaderText = "تعداد نفر"
        Me.GuestNumberCol.Name = "GuestNumberCol"
        Me.GuestNumberCol.ReadOnly = True
        Me.GuestNumberCol.Visible = False
        Me.GuestNumberCol.Width = 40
        '
        'OrderTypeIDCol
        '
        Me.OrderTypeIDCol.DataPropertyName = "OrderTypeID"
        Me.OrderTypeIDCol.HeaderText = "نوع سفارش"
        Me.OrderTypeIDCol.Name = "OrderTypeIDCol"
        Me.OrderTypeIDCol.ReadOnly = True
        Me.OrderTypeIDCol.Visible = False
        '
        'DeliveryTypeIDCol
        '
        Me.DeliveryTypeIDCol.DataPropertyName = "DeliveryTypeID"
        Me.DeliveryTypeIDCol.HeaderText = "پیک"
        Me.DeliveryTypeIDCol.Name = "DeliveryTypeIDCol"
        Me.DeliveryTypeIDCol.ReadOnly = True
        Me.DeliveryTypeIDCol.Visible = False
        '
        'DGVPayBillOrders
        '
        Me.DGVPayBillOrders.AllowUserToAddRows = False
        Me.DGVPayBillOrders.AllowUserToDeleteRows = False
        Me.DGVPayBillOrders.AllowUserToResizeRows = False
        Me.DGVPayBillOrders.BackgroundColor = System.Drawing.Color.White
        Me.DGVPayBillOrders.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVPayBillOrders.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVPayBillOrders.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle36.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVPayBillOrders.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle36
        Me.DGVPayBillOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVPayBillOrders.ColumnHeadersVisible = False
        Me.DGVPayBillOrders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OrderIDCol1, Me.OrderNumberCol1, Me.OrderTimeCol1, Me.PrintValCol1, Me.ReadyCol1, Me.DeliveryValCol1, Me.NotificationValCol1, Me.CustomerNameCol1, Me.GuestNumberCol1, Me.OrderTypeIDCol1, Me.DeliveryTypeIDCol1})
        Me.DGVPayBillOrders.EnableHeadersVisualStyles = False
        Me.DGVPayBillOrders.Location = New System.Drawing.Point(48, 56)
        Me.DGVPayBillOrders.Name = "DGVPayBillOrders"
        Me.DGVPayBillOrders.ReadOnly = True
        Me.DGVPayBillOrders.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVPayBillOrders.RowHeadersVisible = False
        DataGridViewCellStyle37.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.DGVPayBillOrders.RowsDefaultCellStyle = DataGridViewCellStyle37
        Me.DGVPayBillOrders.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVPayBillOrders.Size = New System.Drawing.Size(197, 199)
        Me.DGVPayBillOrders.TabIndex = 48
        '
        'OrderIDCol1
        '
        Me.OrderIDCol1.DataPropertyName = "OrderID"
        Me.OrderIDCol1.HeaderText = "شناسه سفارش"
        Me.OrderIDCol1.MinimumWidth = 2
        Me.OrderIDCol1.Name = "OrderIDCol1"
        Me.OrderIDCol1.ReadOnly = True
        Me.OrderIDCol1.Visible = False
        Me.OrderIDCol1.Width = 2
        '
        'OrderNumberCol1
        '
        Me.OrderNumberCol1.DataPropertyName = "OrderNumber"
        Me.OrderNumberCol1.HeaderText = "شماره"
        Me.OrderNumberCol1.Name = "OrderNumberCol1"
        Me.OrderNumberCol1.ReadOnly = True
        Me.OrderNumberCol1.Width = 60
        '
        'OrderTimeCol1
        '
        Me.OrderTimeCol1.DataPropertyName = "OrderTime"
        DataGridViewCellStyle38.Format = "HH:mm"
        Me.OrderTimeCol1.DefaultCellStyle = DataGridViewCellStyle38
        Me.OrderTimeCol1.HeaderText = "زمان"
        Me.OrderTimeCol1.Name = "OrderTimeCol1"
        Me.OrderTimeCol1.ReadOnly = True
        Me.OrderTimeCol1.Width = 60
        '
        'PrintValCol1
        '
        Me.PrintValCol1.DataPropertyName = "OrderPrintVal"
        Me.PrintValCol1.HeaderText = "چاپ"
        Me.PrintValCol1.Name = "PrintValCol1"
        Me.PrintValCol1.ReadOnly = True
        Me.PrintValCol1.Width = 17
        '
        'ReadyCol1
        '
        Me.ReadyCol1.DataPropertyName = "OrderReady"
        Me.ReadyCol1.HeaderText = "آماده"
        Me.ReadyCol1.Name = "ReadyCol1"
        Me.ReadyCol1.ReadOnly = True
        Me.ReadyCol1.Visible = False
        Me.ReadyCol1.Width = 17
        '
        'DeliveryValCol1
        '
        Me.DeliveryValCol1.DataPropertyName = "DeliveryVal"
        Me.DeliveryValCol1.HeaderText = "پیک"
        Me.DeliveryValCol1.Name = "DeliveryValCol1"
        Me.DeliveryValCol1.ReadOnly = True
        Me.DeliveryValCol1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DeliveryValCol1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DeliveryValCol1.Width = 17
        '
        'NotificationValCol1
        '
        Me.NotificationValCol1.DataPropertyName = "NotificationVal"
        Me.NotificationValCol1.HeaderText = "اعلان"
        Me.NotificationValCol1.Name = "NotificationValCol1"
        Me.NotificationValCol1.ReadOnly = True
        Me.NotificationValCol1.Visible = False
        Me.NotificationValCol1.Width = 17
        '
        'CustomerNameCol1
        '
        Me.CustomerNameCol1.DataPropertyName = "Name"
        Me.CustomerNameCol1.HeaderText = "نام مشتری"
        Me.CustomerNameCol1.Name = "CustomerNameCol1"
        Me.CustomerNameCol1.ReadOnly = True
        Me.CustomerNameCol1.Width = 33
        '
        'GuestNumberCol1
        '
        Me.GuestNumberCol1.DataPropertyName = "GuestNumber"
        Me.GuestNumberCol1.HeaderText = "تعداد نفر"
        Me.GuestNumberCol1.Name = "GuestNumberCol1"
        Me.GuestNumberCol1.ReadOnly = True
        Me.GuestNumberCol1.Visible = False
        Me.GuestNumberCol1.Width = 40
        '
        'OrderTypeIDCol1
        '
        Me.OrderTypeIDCol1.DataPropertyName = "OrderTypeID"
        Me.OrderTypeIDCol1.HeaderText = "نوع سفارش"
        Me.OrderTypeIDCol1.Name = "OrderTypeIDCol1"
        Me.OrderTypeIDCol1.ReadOnly = True
        Me.OrderTypeIDCol1.Visible = False
        '
        'DeliveryTypeIDCol1
        '
        Me.DeliveryTypeIDCol1.DataPropertyName = "DeliveryTypeID"
        Me.DeliveryTypeIDCol1.HeaderText = "پیک"
        Me.DeliveryTypeIDCol1.Name = "DeliveryTypeIDCol1"
        Me.DeliveryTypeIDCol1.ReadOnly = True
        Me.DeliveryTypeIDCol1.Visible = False
        '
        'DGVCanceledOrders
        '
        Me.DGVCanceledOrders.AllowUserToAddRows = False
        Me.DGVCanceledOrders.AllowUserToDeleteRows = False
        Me.DGVCanceledOrders.AllowUserToResizeRows = False
        Me.DGVCanceledOrders.BackgroundColor = System.Drawing.Color.White
        Me.DGVCanceledOrders.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVCanceledOrders.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVCanceledOrders.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle39.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVCanceledOrders.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.DGVCanceledOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCanceledOrders.ColumnHeadersVisible = False
        Me.DGVCanceledOrders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OrderIDCol2, Me.OrderNumberCol2, Me.OrderTimeCol2, Me.PrintValCol2, Me.ReadyCol2, Me.DeliveryValCol2, Me.NotificationValCol2, Me.CustomerNameCol2, Me.GuestNumberCol2, Me.OrderTypeIDCol2, Me.DeliveryTypeIDCol2})
        Me.DGVCanceledOrders.EnableHeadersVisualStyles = False
        Me.DGVCanceledOrders.Location = New System.Drawing.Point(48, 310)
        Me.DGVCanceledOrders.Name = "DGVCanceledOrders"
        Me.DGVCanceledOrders.ReadOnly = True
        Me.DGVCanceledOrders.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVCanceledOrders.RowHeadersVisible = False
        DataGridViewCellStyle40.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.DGVCanceledOrders.RowsDefaultCellStyle = DataGridViewCellStyle40
        Me.DGVCanceledOrders.Size = New System.Drawing.Size(197, 124)
        Me.DGVCanceledOrders.TabIndex = 47
        '
        'OrderIDCol2
        '
        Me.OrderIDCol2.DataPropertyName = "OrderID"
        Me.OrderIDCol2.HeaderText = "شناسه سفارش"
        Me.OrderIDCol2.MinimumWidth = 2
        Me.OrderIDCol2.Name = "OrderIDCol2"
        Me.OrderIDCol2.ReadOnly = True
        Me.OrderIDCol2.Visible = False
        Me.OrderIDCol2.Width = 2
        '
        'OrderNumberCol2
        '
        Me.OrderNumberCol2.DataPropertyName = "OrderNumber"
        Me.OrderNumberCol2.HeaderText = "شماره"
        Me.OrderNumberCol2.Name = "OrderNumberCol2"
        Me.OrderNumberCol2.ReadOnly = True
        Me.OrderNumberCol2.Width = 60
        '
        'OrderTimeCol2
        '
        Me.OrderTimeCol2.DataPropertyName = "OrderTime"
        DataGridViewCellStyle41.Format = "HH:mm"
        Me.OrderTimeCol2.DefaultCellStyle = DataGridViewCellStyle41
        Me.OrderTimeCol2.HeaderText = "زمان"
        Me.OrderTimeCol2.Name = "OrderTimeCol2"
        Me.OrderTimeCol2.ReadOnly = True
        Me.OrderTimeCol2.Width = 60
        '
        'PrintValCol2
        '
        Me.PrintValCol2.DataPropertyName = "OrderPrintVal"
        Me.PrintValCol2.HeaderText = "چاپ"
        Me.PrintValCol2.Name = "PrintValCol2"
        Me.PrintValCol2.ReadOnly = True
        Me.PrintValCol2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrintValCol2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PrintValCol2.Width = 17
        '
        'ReadyCol2
        '
        Me.ReadyCol2.DataPropertyName = "OrderReady"
        Me.ReadyCol2.HeaderText = "آماده"
        Me.ReadyCol2.Name = "ReadyCol2"
        Me.ReadyCol2.ReadOnly = True
        Me.ReadyCol2.Visible = False
        Me.ReadyCol2.Width = 17
        '
        'DeliveryValCol2
        '
        Me.DeliveryValCol2.DataPropertyName = "DeliveryVal"
        Me.DeliveryValCol2.HeaderText = "پیک"
        Me.DeliveryValCol2.Name = "DeliveryValCol2"
        Me.DeliveryValCol2.ReadOnly = True
        Me.DeliveryValCol2.Width = 17
        '
        'NotificationValCol2
        '
        Me.NotificationValCol2.DataPropertyName = "NotificationVal"
        Me.NotificationValCol2.HeaderText = "اعلان"
        Me.NotificationValCol2.Name = "NotificationValCol2"
        Me.NotificationValCol2.ReadOnly = True
        Me.NotificationValCol2.Visible = False
        Me.NotificationValCol2.Width = 17
        '
        'CustomerNameCol2
        '
        Me.CustomerNameCol2.DataPropertyName = "Name"
        Me.CustomerNameCol2.HeaderText = "نام مشتری"
        Me.CustomerNameCol2.Name = "CustomerNameCol2"
        Me.CustomerNameCol2.ReadOnly = True
        Me.CustomerNameCol2.Width = 33
        '
        'GuestNumberCol2
        '
        Me.GuestNumberCol2.DataPropertyName = "GuestNumber"
        Me.GuestNumberCol2.HeaderText = "تعداد نفر"
        Me.GuestNumberCol2.Name = "GuestNumberCol2"
        Me.GuestNumberCol2.ReadOnly = True
        Me.GuestNumberCol2.Visible = False
        Me.GuestNumberCol2.Width = 40
        '
        'OrderTypeIDCol2
        '
        Me.OrderTypeIDCol2.DataPropertyName = "OrderTypeID"
        Me.OrderTypeIDCol2.HeaderText = "نوع سفارش"
        Me.OrderTypeIDCol2.Name = "OrderTypeIDCol2"
        Me.OrderTypeIDCol2.ReadOnly = True
        Me.OrderTypeIDCol2.Visible = False
        '
        'DeliveryTypeIDCol2
        '
        Me.DeliveryTypeIDCol2.DataPropertyName = "DeliveryTypeID"
        Me.DeliveryTypeIDCol2.HeaderText = "پیک"
        Me.DeliveryTypeIDCol2.Name = "DeliveryTypeIDCol2"
        Me.DeliveryTypeIDCol2.ReadOnly = True
        Me.DeliveryTypeIDCol2.Visible = False
        '
        'NotCanceledOrderTxt
        '
        Me.NotCanceledOrderTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.NotCanceledOrderTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NotCanceledOrderTxt.Enabled = False
        Me.NotCanceledOrderTxt.Font = New System.Drawing.Font("B Zar", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NotCanceledOrderTxt.Location = New System.Drawing.Point(262, 19)
        Me.NotCanceledOrderTxt.Name = "NotCanceledOrderTxt"
        Me.NotCanceledOrderTxt.ReadOnly = True
        Me.NotCanceledOrderTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NotCanceledOrderTxt.Size = New System.Drawing.Size(189, 32)
        Me.NotCanceledOrderTxt.TabIndex = 46
        Me.NotCanceledOrderTxt.TabStop = False
        Me.NotCanceledOrderTxt.Text = "سفارشات فعال"
        Me.NotCanceledOrderTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PayBilledOrderTxt
        '
        Me.PayBilledOrderTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.PayBilledOrderTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PayBilledOrderTxt.Enabled = False
        Me.PayBilledOrderTxt.Font = New System.Drawing.Font("B Zar", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PayBilledOrderTxt.Location = New System.Drawing.Point(52, 18)
        Me.PayBilledOrderTxt.Name = "PayBilledOrderTxt"
        Me.PayBilledOrderTxt.ReadOnly = True
        Me.PayBilledOrderTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.PayBilledOrderTxt.Size = New System.Drawing.Size(189, 32)
        Me.PayBilledOrderTxt.TabIndex = 45
        Me.PayBilledOrderTxt.TabStop = False
        Me.PayBilledOrderTxt.Text = "سفارشات صدور شده"
        Me.PayBilledOrderTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CanceledOrderTxt
        '
        Me.CanceledOrderTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.CanceledOrderTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CanceledOrderTxt.Enabled = False
        Me.CanceledOrderTxt.Font = New System.Drawing.Font("B Zar", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CanceledOrderTxt.Location = New System.Drawing.Point(52, 272)
        Me.CanceledOrderTxt.Name = "CanceledOrderTxt"
        Me.CanceledOrderTxt.ReadOnly = True
        Me.CanceledOrderTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CanceledOrderTxt.Size = New System.Drawing.Size(189, 32)
        Me.CanceledOrderTxt.TabIndex = 44
        Me.CanceledOrderTxt.TabStop = False
        Me.CanceledOrderTxt.Text = "سفارشات بایگانی شده"
        Me.CanceledOrderTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DGVSelectedGoods
        '
        Me.DGVSelectedGoods.AllowUserToAddRows = False
        Me.DGVSelectedGoods.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.DGVSelectedGoods.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVSelectedGoods.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle42.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle42.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVSelectedGoods.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle42
        Me.DGVSelectedGoods.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVSelectedGoods.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GoodIDCol_, Me.Radif, Me.TopicCol_, Me.KindIDCol_, Me.DelCol, Me.IncreaseCol, Me.DecreaseCol, Me.PriceCol_, Me.DiscountPerCol_, Me.NumberCol_, Me.TotalPrice, Me.UnitIDCol_, Me.PackingIDCol_, Me.BespokenIDsCol_, Me.ScoopIDsCol_, Me.PackingDiscountCol_, Me.TaxCol_})
        Me.DGVSelectedGoods.EnableHeadersVisualStyles = False
        Me.DGVSelectedGoods.Location = New System.Drawing.Point(452, 55)
        Me.DGVSelectedGoods.Name = "DGVSelectedGoods"
        Me.DGVSelectedGoods.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVSelectedGoods.RowHeadersVisible = False
        Me.DGVSelectedGoods.RowTemplate.Height = 45
        Me.DGVSelectedGoods.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSelectedGoods.Size = New System.Drawing.Size(543, 347)
        Me.DGVSelectedGoods.TabIndex = 42
        '
        'GoodIDCol_
        '
        Me.GoodIDCol_.DataPropertyName = "GoodID"
        Me.GoodIDCol_.Frozen = True
        Me.GoodIDCol_.HeaderText = "شناسه"
        Me.GoodIDCol_.Name = "GoodIDCol_"
        Me.GoodIDCol_.ReadOnly = True
        Me.GoodIDCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GoodIDCol_.Visible = False
        Me.GoodIDCol_.Width = 40
        '
        'Radif
        '
        Me.Radif.DataPropertyName = "Radif"
        Me.Radif.HeaderText = "ردیف"
        Me.Radif.Name = "Radif"
        Me.Radif.ReadOnly = True
        Me.Radif.Width = 40
        '
        'TopicCol_
        '
        Me.TopicCol_.DataPropertyName = "Topic"
        DataGridViewCellStyle43.Font = New System.Drawing.Font("B Zar", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TopicCol_.DefaultCellStyle = DataGridViewCellStyle43
        Me.TopicCol_.HeaderText = "کالا/خدمات"
        Me.TopicCol_.Name = "TopicCol_"
        Me.TopicCol_.ReadOnly = True
        Me.TopicCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TopicCol_.Width = 150
        '
        'KindIDCol_
        '
        Me.KindIDCol_.DataPropertyName = "KindID"
        Me.KindIDCol_.HeaderText = "نوع"
        Me.KindIDCol_.Name = "KindIDCol_"
        Me.KindIDCol_.ReadOnly = True
        Me.KindIDCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KindIDCol_.Visible = False
        Me.KindIDCol_.Width = 70
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "DeleteCommand"
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Image = CType(resources.GetObject("DelCol.Image"), System.Drawing.Image)
        Me.DelCol.Name = "DelCol"
        Me.DelCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DelCol.ToolTipText = "حذف"
        Me.DelCol.Width = 45
        '
        'IncreaseCol
        '
        Me.IncreaseCol.DataPropertyName = "IncreaseCommand"
        Me.IncreaseCol.HeaderText = "زیاد"
        Me.IncreaseCol.Image = CType(resources.GetObject("IncreaseCol.Image"), System.Drawing.Image)
        Me.IncreaseCol.Name = "IncreaseCol"
        Me.IncreaseCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.IncreaseCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.IncreaseCol.Width = 50
        '
        'DecreaseCol
        '
        Me.DecreaseCol.DataPropertyName = "DecreaseCommand"
        Me.DecreaseCol.HeaderText = "کم"
        Me.DecreaseCol.Image = CType(resources.GetObject("DecreaseCol.Image"), System.Drawing.Image)
        Me.DecreaseCol.Name = "DecreaseCol"
        Me.DecreaseCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DecreaseCol.Width = 50
        '
        'PriceCol_
        '
        Me.PriceCol_.DataPropertyName = "Price"
        Me.PriceCol_.HeaderText = "فی"
        Me.PriceCol_.Name = "PriceCol_"
        Me.PriceCol_.ReadOnly = True
        Me.PriceCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PriceCol_.Visible = False
        Me.PriceCol_.Width = 85
        '
        'DiscountPerCol_
        '
        Me.DiscountPerCol_.DataPropertyName = "Discount"
        Me.DiscountPerCol_.HeaderText = "تخفیف(%)"
        Me.DiscountPerCol_.MaxInputLength = 2
        Me.DiscountPerCol_.Name = "DiscountPerCol_"
        Me.DiscountPerCol_.ReadOnly = True
        Me.DiscountPerCol_.Width = 50
        '
        'NumberCol_
        '
        Me.NumberCol_.DataPropertyName = "Number"
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Byekan", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle44.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NumberCol_.DefaultCellStyle = DataGridViewCellStyle44
        Me.NumberCol_.HeaderText = "تعداد نفر"
        Me.NumberCol_.MaxInputLength = 2
        Me.NumberCol_.Name = "NumberCol_"
        Me.NumberCol_.ReadOnly = True
        Me.NumberCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NumberCol_.Width = 40
        '
        'TotalPrice
        '
        Me.TotalPrice.DataPropertyName = "TotalPrice"
        DataGridViewCellStyle45.Font = New System.Drawing.Font("Byekan", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle45.Format = "N0"
        DataGridViewCellStyle45.NullValue = Nothing
        Me.TotalPrice.DefaultCellStyle = DataGridViewCellStyle45
        Me.TotalPrice.HeaderText = "قیمت"
        Me.TotalPrice.Name = "TotalPrice"
        Me.TotalPrice.ReadOnly = True
        Me.TotalPrice.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalPrice.Width = 95
        '
        'UnitIDCol_
        '
        Me.UnitIDCol_.DataPropertyName = "UnitID"
        Me.UnitIDCol_.HeaderText = "واحد"
        Me.UnitIDCol_.Name = "UnitIDCol_"
        Me.UnitIDCol_.Visible = False
        Me.UnitIDCol_.Width = 20
        '
        'PackingIDCol_
        '
        Me.PackingIDCol_.DataPropertyName = "IsPackaging"
        Me.PackingIDCol_.HeaderText = "شناسه بسته بندی"
        Me.PackingIDCol_.Name = "PackingIDCol_"
        Me.PackingIDCol_.Visible = False
        '
        'BespokenIDsCol_
        '
        Me.BespokenIDsCol_.DataPropertyName = "BespokenIDs"
        Me.BespokenIDsCol_.HeaderText = "آبکشی"
        Me.BespokenIDsCol_.Name = "BespokenIDsCol_"
        Me.BespokenIDsCol_.Visible = False
        '
        'ScoopIDsCol_
        '
        Me.ScoopIDsCol_.DataPropertyName = "ScoopIDs"
        Me.ScoopIDsCol_.HeaderText = "ScoopIDs"
        Me.ScoopIDsCol_.Name = "ScoopIDsCol_"
        Me.ScoopIDsCol_.Visible = False
        '
        'PackingDiscountCol_
        '
        Me.PackingDiscountCol_.DataPropertyName = "PackingDiscount"
        Me.PackingDiscountCol_.HeaderText = "PackingDiscount"
        Me.PackingDiscountCol_.Name = "PackingDiscountCol_"
        Me.PackingDiscountCol_.Visible = False
        '
        'TaxCol_
        '
        Me.TaxCol_.DataPropertyName = "TaxAmount"
        Me.TaxCol_.HeaderText = "مالیات بر ارزش افزوده"
        Me.TaxCol_.Name = "TaxCol_"
        Me.TaxCol_.Visible = False
        '
        'LbTotalPriceUnit
        '
        Me.LbTotalPriceUnit.AutoSize = True
        Me.LbTotalPriceUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.LbTotalPriceUnit.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbTotalPriceUnit.Location = New System.Drawing.Point(1025, 198)
        Me.LbTotalPriceUnit.Name = "LbTotalPriceUnit"
        Me.LbTotalPriceUnit.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbTotalPriceUnit.Size = New System.Drawing.Size(36, 28)
        Me.LbTotalPriceUnit.TabIndex = 41
        Me.LbTotalPriceUnit.Text = "تومان"
        Me.LbTotalPriceUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OrderTimeTxt
        '
        Me.OrderTimeTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.OrderTimeTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OrderTimeTxt.Font = New System.Drawing.Font("B Zar", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.OrderTimeTxt.ForeColor = System.Drawing.Color.Black
        Me.OrderTimeTxt.Location = New System.Drawing.Point(1135, 229)
        Me.OrderTimeTxt.Multiline = True
        Me.OrderTimeTxt.Name = "OrderTimeTxt"
        Me.OrderTimeTxt.ReadOnly = True
        Me.OrderTimeTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.OrderTimeTxt.Size = New System.Drawing.Size(123, 32)
        Me.OrderTimeTxt.TabIndex = 40
        Me.OrderTimeTxt.TabStop = False
        Me.OrderTimeTxt.Text = "13:15"
        '
        'TotalPriceTxt
        '
        Me.TotalPriceTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TotalPriceTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TotalPriceTxt.Font = New System.Drawing.Font("B Zar", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TotalPriceTxt.Location = New System.Drawing.Point(1067, 193)
        Me.TotalPriceTxt.Multiline = True
        Me.TotalPriceTxt.Name = "TotalPriceTxt"
        Me.TotalPriceTxt.ReadOnly = True
        Me.TotalPriceTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TotalPriceTxt.Size = New System.Drawing.Size(136, 38)
        Me.TotalPriceTxt.TabIndex = 39
        Me.TotalPriceTxt.TabStop = False
        Me.TotalPriceTxt.Text = "14000000"
        Me.TotalPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'StatusTxt
        '
        Me.StatusTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.StatusTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StatusTxt.Enabled = False
        Me.StatusTxt.Font = New System.Drawing.Font("Byekan", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StatusTxt.Location = New System.Drawing.Point(1004, 258)
        Me.StatusTxt.Multiline = True
        Me.StatusTxt.Name = "StatusTxt"
        Me.StatusTxt.ReadOnly = True
        Me.StatusTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StatusTxt.Size = New System.Drawing.Size(285, 38)
        Me.StatusTxt.TabIndex = 38
        Me.StatusTxt.TabStop = False
        Me.StatusTxt.Text = "در قسمت آبکشی یا سایر اقلام"
        Me.StatusTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LbTotalPrice
        '
        Me.LbTotalPrice.AutoSize = True
        Me.LbTotalPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.LbTotalPrice.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbTotalPrice.Location = New System.Drawing.Point(1200, 197)
        Me.LbTotalPrice.Name = "LbTotalPrice"
        Me.LbTotalPrice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbTotalPrice.Size = New System.Drawing.Size(88, 28)
        Me.LbTotalPrice.TabIndex = 36
        Me.LbTotalPrice.Text = "قابل پرداخت"
        '
        'OrderNumberTxt
        '
        Me.OrderNumberTxt.BackColor = System.Drawing.Color.Green
        Me.OrderNumberTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OrderNumberTxt.Font = New System.Drawing.Font("B Zar", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.OrderNumberTxt.ForeColor = System.Drawing.Color.White
        Me.OrderNumberTxt.Location = New System.Drawing.Point(612, 13)
        Me.OrderNumberTxt.Multiline = True
        Me.OrderNumberTxt.Name = "OrderNumberTxt"
        Me.OrderNumberTxt.ReadOnly = True
        Me.OrderNumberTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.OrderNumberTxt.Size = New System.Drawing.Size(226, 34)
        Me.OrderNumberTxt.TabIndex = 34
        Me.OrderNumberTxt.TabStop = False
        Me.OrderNumberTxt.Text = "سفارش شماره [113]"
        Me.OrderNumberTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SearchNumber
        '
        Me.SearchNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.SearchNumber.Font = New System.Drawing.Font("B Zar", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SearchNumber.Location = New System.Drawing.Point(1126, 153)
        Me.SearchNumber.MaxLength = 16
        Me.SearchNumber.Name = "SearchNumber"
        Me.SearchNumber.Size = New System.Drawing.Size(87, 35)
        Me.SearchNumber.TabIndex = 50
        Me.SearchNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LbOrderNo
        '
        Me.LbOrderNo.AutoSize = True
        Me.LbOrderNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.LbOrderNo.Font = New System.Drawing.Font("B Zar", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbOrderNo.Location = New System.Drawing.Point(1210, 158)
        Me.LbOrderNo.Name = "LbOrderNo"
        Me.LbOrderNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbOrderNo.Size = New System.Drawing.Size(82, 24)
        Me.LbOrderNo.TabIndex = 55
        Me.LbOrderNo.Text = "شماره سند"
        '
        'CustomerInfoText
        '
        Me.CustomerInfoText.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.CustomerInfoText.Font = New System.Drawing.Font("B Zar", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CustomerInfoText.Location = New System.Drawing.Point(1008, 368)
        Me.CustomerInfoText.MaxLength = 4
        Me.CustomerInfoText.Multiline = True
        Me.CustomerInfoText.Name = "CustomerInfoText"
        Me.CustomerInfoText.ReadOnly = True
        Me.CustomerInfoText.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CustomerInfoText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CustomerInfoText.Size = New System.Drawing.Size(295, 153)
        Me.CustomerInfoText.TabIndex = 83
        '
        'YEARCOMBOS
        '
        Me.YEARCOMBOS.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.YEARCOMBOS.FormattingEnabled = True
        Me.YEARCOMBOS.Items.AddRange(New Object() {"1418", "1419", "1420", "1421", "1422", "1423", "1424", "1425", "1426", "1427", "1428", "1429", "1430", "1431"})
        Me.YEARCOMBOS.Location = New System.Drawing.Point(1020, 19)
        Me.YEARCOMBOS.Name = "YEARCOMBOS"
        Me.YEARCOMBOS.Size = New System.Drawing.Size(60, 28)
        Me.YEARCOMBOS.TabIndex = 312
        '
        'DAYCOMBOS
        '
        Me.DAYCOMBOS.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DAYCOMBOS.FormattingEnabled = True
        Me.DAYCOMBOS.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.DAYCOMBOS.Location = New System.Drawing.Point(1142, 19)
        Me.DAYCOMBOS.Name = "DAYCOMBOS"
        Me.DAYCOMBOS.Size = New System.Drawing.Size(42, 28)
        Me.DAYCOMBOS.TabIndex = 309
        '
        'MONTHCOMBOS
        '
        Me.MONTHCOMBOS.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.MONTHCOMBOS.FormattingEnabled = True
        Me.MONTHCOMBOS.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.MONTHCOMBOS.Location = New System.Drawing.Point(1091, 19)
        Me.MONTHCOMBOS.Name = "MONTHCOMBOS"
        Me.MONTHCOMBOS.Size = New System.Drawing.Size(40, 28)
        Me.MONTHCOMBOS.TabIndex = 311
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("B Nazanin", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(1130, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 23)
        Me.Label11.TabIndex = 313
        Me.Label11.Text = "/"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("B Nazanin", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(1079, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(14, 23)
        Me.Label14.TabIndex = 310
        Me.Label14.Text = "/"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CBNowDate
        '
        Me.CBNowDate.AutoSize = True
        Me.CBNowDate.BackColor = System.Drawing.Color.Transparent
        Me.CBNowDate.Checked = True
        Me.CBNowDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBNowDate.Font = New System.Drawing.Font("B Zar", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBNowDate.ForeColor = System.Drawing.Color.White
        Me.CBNowDate.Location = New System.Drawing.Point(1196, 11)
        Me.CBNowDate.Name = "CBNowDate"
        Me.CBNowDate.Size = New System.Drawing.Size(77, 44)
        Me.CBNowDate.TabIndex = 325
        Me.CBNowDate.Text = "امروز"
        Me.CBNowDate.UseVisualStyleBackColor = False
        '
        'LineButt1
        '
        Me.LineButt1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineButt1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LineButt1.Location = New System.Drawing.Point(619, 0)
        Me.LineButt1.Name = "LineButt1"
        Me.LineButt1.Size = New System.Drawing.Size(120, 33)
        Me.LineButt1.TabIndex = 327
        Me.LineButt1.Text = "خط 1"
        Me.LineButt1.UseVisualStyleBackColor = True
        '
        'LineButt2
        '
        Me.LineButt2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineButt2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LineButt2.Location = New System.Drawing.Point(497, 0)
        Me.LineButt2.Name = "LineButt2"
        Me.LineButt2.Size = New System.Drawing.Size(120, 33)
        Me.LineButt2.TabIndex = 328
        Me.LineButt2.Text = "خط 2"
        Me.LineButt2.UseVisualStyleBackColor = True
        '
        'Lb_Tel
        '
        Me.Lb_Tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_Tel.AutoSize = True
        Me.Lb_Tel.Location = New System.Drawing.Point(945, 36)
        Me.Lb_Tel.Name = "Lb_Tel"
        Me.Lb_Tel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Tel.Size = New System.Drawing.Size(41, 28)
        Me.Lb_Tel.TabIndex = 329
        Me.Lb_Tel.Text = "تلفن"
        '
        'TelNumber1
        '
        Me.TelNumber1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TelNumber1.AutoSize = True
        Me.TelNumber1.Location = New System.Drawing.Point(620, 34)
        Me.TelNumber1.Name = "TelNumber1"
        Me.TelNumber1.Size = New System.Drawing.Size(0, 28)
        Me.TelNumber1.TabIndex = 330
        '
        'TelNumber2
        '
        Me.TelNumber2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TelNumber2.AutoSize = True
        Me.TelNumber2.Location = New System.Drawing.Point(500, 34)
        Me.TelNumber2.Name = "TelNumber2"
        Me.TelNumber2.Size = New System.Drawing.Size(0, 28)
        Me.TelNumber2.TabIndex = 331
        '
        'Lb_CustomerCode
        '
        Me.Lb_CustomerCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_CustomerCode.AutoSize = True
        Me.Lb_CustomerCode.Location = New System.Drawing.Point(945, 71)
        Me.Lb_CustomerCode.Name = "Lb_CustomerCode"
        Me.Lb_CustomerCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_CustomerCode.Size = New System.Drawing.Size(80, 28)
        Me.Lb_CustomerCode.TabIndex = 332
        Me.Lb_CustomerCode.Text = "کد مشتری"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(945, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(30, 28)
        Me.Label6.TabIndex = 333
        Me.Label6.Text = "نام"
        '
        'CustomerCode2
        '
        Me.CustomerCode2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerCode2.AutoSize = True
        Me.CustomerCode2.Location = New System.Drawing.Point(564, 71)
        Me.CustomerCode2.Name = "CustomerCode2"
        Me.CustomerCode2.Size = New System.Drawing.Size(0, 28)
        Me.CustomerCode2.TabIndex = 335
        '
        'CustomerCode1
        '
        Me.CustomerCode1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerCode1.AutoSize = True
        Me.CustomerCode1.Location = New System.Drawing.Point(683, 71)
        Me.CustomerCode1.Name = "CustomerCode1"
        Me.CustomerCode1.Size = New System.Drawing.Size(0, 28)
        Me.CustomerCode1.TabIndex = 334
        '
        'CustomerName2
        '
        Me.CustomerName2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerName2.AutoSize = True
        Me.CustomerName2.Location = New System.Drawing.Point(500, 109)
        Me.CustomerName2.Name = "CustomerName2"
        Me.CustomerName2.Size = New System.Drawing.Size(0, 28)
        Me.CustomerName2.TabIndex = 337
        '
        'CustomerName1
        '
        Me.CustomerName1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerName1.AutoSize = True
        Me.CustomerName1.Location = New System.Drawing.Point(620, 107)
        Me.CustomerName1.Name = "CustomerName1"
        Me.CustomerName1.Size = New System.Drawing.Size(0, 28)
        Me.CustomerName1.TabIndex = 336
        '
        'CustomOrder1
        '
        Me.CustomOrder1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomOrder1.Location = New System.Drawing.Point(620, 56)
        Me.CustomOrder1.Name = "CustomOrder1"
        Me.CustomOrder1.Size = New System.Drawing.Size(62, 31)
        Me.CustomOrder1.TabIndex = 338
        Me.CustomOrder1.Text = "ثبت سفارش"
        Me.CustomOrder1.UseVisualStyleBackColor = True
        Me.CustomOrder1.Visible = False
        '
        'CustomOrder2
        '
        Me.CustomOrder2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomOrder2.Location = New System.Drawing.Point(500, 56)
        Me.CustomOrder2.Name = "CustomOrder2"
        Me.CustomOrder2.Size = New System.Drawing.Size(62, 31)
        Me.CustomOrder2.TabIndex = 339
        Me.CustomOrder2.Text = "ثبت سفارش"
        Me.CustomOrder2.UseVisualStyleBackColor = True
        Me.CustomOrder2.Visible = False
        '
        'SearchCode
        '
        Me.SearchCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.SearchCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SearchCode.Font = New System.Drawing.Font("B Zar", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SearchCode.Location = New System.Drawing.Point(860, 68)
        Me.SearchCode.MaxLength = 10
        Me.SearchCode.Name = "SearchCode"
        Me.SearchCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchCode.Size = New System.Drawing.Size(87, 35)
        Me.SearchCode.TabIndex = 341
        Me.SearchCode.TabStop = False
        Me.SearchCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CustomOrder0
        '
        Me.CustomOrder0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomOrder0.Location = New System.Drawing.Point(740, 56)
        Me.CustomOrder0.Name = "CustomOrder0"
        Me.CustomOrder0.Size = New System.Drawing.Size(62, 31)
        Me.CustomOrder0.TabIndex = 346
        Me.CustomOrder0.Text = "ثبت سفارش"
        Me.CustomOrder0.UseVisualStyleBackColor = True
        Me.CustomOrder0.Visible = False
        '
        'CustomerName0
        '
        Me.CustomerName0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerName0.AutoSize = True
        Me.CustomerName0.Location = New System.Drawing.Point(735, 107)
        Me.CustomerName0.Name = "CustomerName0"
        Me.CustomerName0.Size = New System.Drawing.Size(0, 28)
        Me.CustomerName0.TabIndex = 345
        '
        'CustomerCode0
        '
        Me.CustomerCode0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerCode0.AutoSize = True
        Me.CustomerCode0.Location = New System.Drawing.Point(798, 71)
        Me.CustomerCode0.Name = "CustomerCode0"
        Me.CustomerCode0.Size = New System.Drawing.Size(0, 28)
        Me.CustomerCode0.TabIndex = 344
        '
        'TelNumber0
        '
        Me.TelNumber0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TelNumber0.AutoSize = True
        Me.TelNumber0.Location = New System.Drawing.Point(740, 34)
        Me.TelNumber0.Name = "TelNumber0"
        Me.TelNumber0.Size = New System.Drawing.Size(0, 28)
        Me.TelNumber0.TabIndex = 343
        '
        'LineButt0
        '
        Me.LineButt0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineButt0.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LineButt0.Location = New System.Drawing.Point(740, 0)
        Me.LineButt0.Name = "LineButt0"
        Me.LineButt0.Size = New System.Drawing.Size(207, 33)
        Me.LineButt0.TabIndex = 342
        Me.LineButt0.Text = "شماره اشتباه می باشد"
        Me.LineButt0.UseVisualStyleBackColor = True
        '
        'BespokenTxt
        '
        Me.BespokenTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.BespokenTxt.Font = New System.Drawing.Font("B Zar", 12.0!)
        Me.BespokenTxt.Location = New System.Drawing.Point(687, 441)
        Me.BespokenTxt.MaxLength = 4
        Me.BespokenTxt.Multiline = True
        Me.BespokenTxt.Name = "BespokenTxt"
        Me.BespokenTxt.ReadOnly = True
        Me.BespokenTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.BespokenTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BespokenTxt.Size = New System.Drawing.Size(310, 80)
        Me.BespokenTxt.TabIndex = 347
        '
        'ElseBespokenTxt
        '
        Me.ElseBespokenTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.ElseBespokenTxt.Font = New System.Drawing.Font("B Zar", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ElseBespokenTxt.Location = New System.Drawing.Point(687, 412)
        Me.ElseBespokenTxt.MaxLength = 250
        Me.ElseBespokenTxt.Multiline = True
        Me.ElseBespokenTxt.Name = "ElseBespokenTxt"
        Me.ElseBespokenTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ElseBespokenTxt.Size = New System.Drawing.Size(244, 27)
        Me.ElseBespokenTxt.TabIndex = 348
        '
        'ElseBespokenLab
        '
        Me.ElseBespokenLab.AutoSize = True
        Me.ElseBespokenLab.Location = New System.Drawing.Point(932, 412)
        Me.ElseBespokenLab.Name = "ElseBespokenLab"
        Me.ElseBespokenLab.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ElseBespokenLab.Size = New System.Drawing.Size(63, 28)
        Me.ElseBespokenLab.TabIndex = 349
        Me.ElseBespokenLab.Text = "سایر ..."
        '
        'LbDiscountUnit
        '
        Me.LbDiscountUnit.AutoSize = True
        Me.LbDiscountUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.LbDiscountUnit.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbDiscountUnit.ForeColor = System.Drawing.Color.Green
        Me.LbDiscountUnit.Location = New System.Drawing.Point(1026, 228)
        Me.LbDiscountUnit.Name = "LbDiscountUnit"
        Me.LbDiscountUnit.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbDiscountUnit.Size = New System.Drawing.Size(36, 28)
        Me.LbDiscountUnit.TabIndex = 352
        Me.LbDiscountUnit.Text = "تومان"
        Me.LbDiscountUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DiscountTxt
        '
        Me.DiscountTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.DiscountTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DiscountTxt.Font = New System.Drawing.Font("B Zar", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DiscountTxt.ForeColor = System.Drawing.Color.Green
        Me.DiscountTxt.Location = New System.Drawing.Point(1068, 223)
        Me.DiscountTxt.Multiline = True
        Me.DiscountTxt.Name = "DiscountTxt"
        Me.DiscountTxt.ReadOnly = True
        Me.DiscountTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DiscountTxt.Size = New System.Drawing.Size(136, 38)
        Me.DiscountTxt.TabIndex = 351
        Me.DiscountTxt.TabStop = False
        Me.DiscountTxt.Text = "14000000"
        Me.DiscountTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LbDiscount
        '
        Me.LbDiscount.AutoSize = True
        Me.LbDiscount.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.LbDiscount.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbDiscount.ForeColor = System.Drawing.Color.Green
        Me.LbDiscount.Location = New System.Drawing.Point(1201, 227)
        Me.LbDiscount.Name = "LbDiscount"
        Me.LbDiscount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbDiscount.Size = New System.Drawing.Size(55, 28)
        Me.LbDiscount.TabIndex = 350
        Me.LbDiscount.Text = "تخفیف"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Butt_CashierOrder)
        Me.Panel1.Controls.Add(Me.Butt_KioskOrder)
        Me.Panel1.Controls.Add(Me.Butt_NetOrder)
        Me.Panel1.Controls.Add(Me.StoreButt)
        Me.Panel1.Controls.Add(Me.CustomersButt)
        Me.Panel1.Controls.Add(Me.LeftandRight)
        Me.Panel1.Controls.Add(Me.DGVPayBillOrders)
        Me.Panel1.Controls.Add(Me.CanceledOrderTxt)
        Me.Panel1.Controls.Add(Me.PayBilledOrderTxt)
        Me.Panel1.Controls.Add(Me.NotCanceledOrderTxt)
        Me.Panel1.Controls.Add(Me.DGVCanceledOrders)
        Me.Panel1.Controls.Add(Me.DGVOrders)
        Me.Panel1.Controls.Add(Me.GoodsButt)
        Me.Panel1.Controls.Add(Me.AccountingButt)
        Me.Panel1.Controls.Add(Me.StoreSettingButt)
        Me.Panel1.Controls.Add(Me.ReportButt)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.OrderInfo)
        Me.Panel1.Controls.Add(Me.ReportReciepcButt)
        Me.Panel1.Controls.Add(Me.ReportNumberButt)
        Me.Panel1.Controls.Add(Me.ReporPriceButt)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(475, 798)
        Me.Panel1.TabIndex = 354
        '
        'Butt_CashierOrder
        '
        Me.Butt_CashierOrder.AccessibleDescription = "0"
        Me.Butt_CashierOrder.BackColor = System.Drawing.Color.Silver
        Me.Butt_CashierOrder.FlatAppearance.BorderSize = 0
        Me.Butt_CashierOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_CashierOrder.Font = New System.Drawing.Font("B Zar", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CashierOrder.Location = New System.Drawing.Point(-1, 278)
        Me.Butt_CashierOrder.Name = "Butt_CashierOrder"
        Me.Butt_CashierOrder.Size = New System.Drawing.Size(40, 26)
        Me.Butt_CashierOrder.TabIndex = 363
        Me.Butt_CashierOrder.Text = "0"
        Me.Butt_CashierOrder.UseVisualStyleBackColor = False
        '
        'Butt_KioskOrder
        '
        Me.Butt_KioskOrder.AccessibleDescription = "اتصال"
        Me.Butt_KioskOrder.BackColor = System.Drawing.Color.Silver
        Me.Butt_KioskOrder.FlatAppearance.BorderSize = 0
        Me.Butt_KioskOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_KioskOrder.Font = New System.Drawing.Font("B Zar", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_KioskOrder.Location = New System.Drawing.Point(-1, 244)
        Me.Butt_KioskOrder.Name = "Butt_KioskOrder"
        Me.Butt_KioskOrder.Size = New System.Drawing.Size(40, 26)
        Me.Butt_KioskOrder.TabIndex = 362
        Me.Butt_KioskOrder.Text = "1000024"
        Me.Butt_KioskOrder.UseVisualStyleBackColor = False
        '
        'Butt_NetOrder
        '
        Me.Butt_NetOrder.AccessibleDescription = "اتصال"
        Me.Butt_NetOrder.BackColor = System.Drawing.Color.Silver
        Me.Butt_NetOrder.FlatAppearance.BorderSize = 0
        Me.Butt_NetOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_NetOrder.Font = New System.Drawing.Font("B Zar", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_NetOrder.Location = New System.Drawing.Point(-1, 210)
        Me.Butt_NetOrder.Name = "Butt_NetOrder"
        Me.Butt_NetOrder.Size = New System.Drawing.Size(40, 26)
        Me.Butt_NetOrder.TabIndex = 361
        Me.Butt_NetOrder.Text = "اینترنتی"
        Me.Butt_NetOrder.UseVisualStyleBackColor = False
        Me.Butt_NetOrder.Visible = False
        '
        'StoreButt
        '
        Me.StoreButt.BackColor = System.Drawing.Color.Transparent
        Me.StoreButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.StoreButt.FlatAppearance.BorderSize = 0
        Me.StoreButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StoreButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StoreButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StoreButt.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StoreButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.StoreButt.Image = CType(resources.GetObject("StoreButt.Image"), System.Drawing.Image)
        Me.StoreButt.Location = New System.Drawing.Point(112, 502)
        Me.StoreButt.Margin = New System.Windows.Forms.Padding(0)
        Me.StoreButt.Name = "StoreButt"
        Me.StoreButt.Size = New System.Drawing.Size(153, 40)
        Me.StoreButt.TabIndex = 84
        Me.StoreButt.Text = "تماس های شرکت"
        Me.StoreButt.UseVisualStyleBackColor = False
        '
        'CustomersButt
        '
        Me.CustomersButt.BackColor = System.Drawing.Color.Transparent
        Me.CustomersButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CustomersButt.FlatAppearance.BorderSize = 0
        Me.CustomersButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.CustomersButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.CustomersButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomersButt.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CustomersButt.ForeColor = System.Drawing.Color.Black
        Me.CustomersButt.Image = CType(resources.GetObject("CustomersButt.Image"), System.Drawing.Image)
        Me.CustomersButt.Location = New System.Drawing.Point(271, 502)
        Me.CustomersButt.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomersButt.Name = "CustomersButt"
        Me.CustomersButt.Size = New System.Drawing.Size(155, 40)
        Me.CustomersButt.TabIndex = 76
        Me.CustomersButt.Text = "سوابق مشتریان"
        Me.CustomersButt.UseVisualStyleBackColor = False
        '
        'LeftandRight
        '
        Me.LeftandRight.Font = New System.Drawing.Font("B Zar", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LeftandRight.Location = New System.Drawing.Point(-1, 310)
        Me.LeftandRight.Name = "LeftandRight"
        Me.LeftandRight.Size = New System.Drawing.Size(38, 47)
        Me.LeftandRight.TabIndex = 85
        Me.LeftandRight.Text = "V"
        Me.LeftandRight.UseVisualStyleBackColor = True
        '
        'GoodsButt
        '
        Me.GoodsButt.BackColor = System.Drawing.Color.Transparent
        Me.GoodsButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GoodsButt.FlatAppearance.BorderSize = 0
        Me.GoodsButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.GoodsButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.GoodsButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GoodsButt.Font = New System.Drawing.Font("B Zar", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.GoodsButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.GoodsButt.Image = CType(resources.GetObject("GoodsButt.Image"), System.Drawing.Image)
        Me.GoodsButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.GoodsButt.Location = New System.Drawing.Point(271, 455)
        Me.GoodsButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GoodsButt.Name = "GoodsButt"
        Me.GoodsButt.Size = New System.Drawing.Size(154, 50)
        Me.GoodsButt.TabIndex = 63
        Me.GoodsButt.Text = "بانک اطلاعات"
        Me.GoodsButt.UseVisualStyleBackColor = False
        '
        'AccountingButt
        '
        Me.AccountingButt.BackColor = System.Drawing.Color.Transparent
        Me.AccountingButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.AccountingButt.FlatAppearance.BorderSize = 0
        Me.AccountingButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.AccountingButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.AccountingButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AccountingButt.Font = New System.Drawing.Font("B Zar", 15.75!, System.Drawing.FontStyle.Bold)
        Me.AccountingButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.AccountingButt.Image = CType(resources.GetObject("AccountingButt.Image"), System.Drawing.Image)
        Me.AccountingButt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.AccountingButt.Location = New System.Drawing.Point(112, 542)
        Me.AccountingButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AccountingButt.Name = "AccountingButt"
        Me.AccountingButt.Size = New System.Drawing.Size(153, 50)
        Me.AccountingButt.TabIndex = 64
        Me.AccountingButt.Text = "اعلان های نرم افزار"
        Me.AccountingButt.UseVisualStyleBackColor = False
        '
        'StoreSettingButt
        '
        Me.StoreSettingButt.BackColor = System.Drawing.Color.Transparent
        Me.StoreSettingButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.StoreSettingButt.FlatAppearance.BorderSize = 0
        Me.StoreSettingButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StoreSettingButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StoreSettingButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StoreSettingButt.Font = New System.Drawing.Font("B Zar", 15.75!, System.Drawing.FontStyle.Bold)
        Me.StoreSettingButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.StoreSettingButt.Image = CType(resources.GetObject("StoreSettingButt.Image"), System.Drawing.Image)
        Me.StoreSettingButt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.StoreSettingButt.Location = New System.Drawing.Point(271, 542)
        Me.StoreSettingButt.Margin = New System.Windows.Forms.Padding(0)
        Me.StoreSettingButt.Name = "StoreSettingButt"
        Me.StoreSettingButt.Size = New System.Drawing.Size(155, 50)
        Me.StoreSettingButt.TabIndex = 65
        Me.StoreSettingButt.Text = "تنظیمات شرکت"
        Me.StoreSettingButt.UseVisualStyleBackColor = False
        '
        'ReportButt
        '
        Me.ReportButt.BackColor = System.Drawing.Color.Transparent
        Me.ReportButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ReportButt.FlatAppearance.BorderSize = 0
        Me.ReportButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.ReportButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.ReportButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportButt.Font = New System.Drawing.Font("B Zar", 15.75!, System.Drawing.FontStyle.Bold)
        Me.ReportButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.ReportButt.Image = CType(resources.GetObject("ReportButt.Image"), System.Drawing.Image)
        Me.ReportButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReportButt.Location = New System.Drawing.Point(113, 455)
        Me.ReportButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ReportButt.Name = "ReportButt"
        Me.ReportButt.Size = New System.Drawing.Size(152, 50)
        Me.ReportButt.TabIndex = 66
        Me.ReportButt.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(50, 701)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(58, 39)
        Me.PictureBox2.TabIndex = 67
        Me.PictureBox2.TabStop = False
        '
        'OrderInfo
        '
        Me.OrderInfo.BackColor = System.Drawing.Color.Transparent
        Me.OrderInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.OrderInfo.FlatAppearance.BorderSize = 0
        Me.OrderInfo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.OrderInfo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.OrderInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OrderInfo.Font = New System.Drawing.Font("B Zar", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.OrderInfo.ForeColor = System.Drawing.Color.Black
        Me.OrderInfo.Image = CType(resources.GetObject("OrderInfo.Image"), System.Drawing.Image)
        Me.OrderInfo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OrderInfo.Location = New System.Drawing.Point(100, 643)
        Me.OrderInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.OrderInfo.Name = "OrderInfo"
        Me.OrderInfo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.OrderInfo.Size = New System.Drawing.Size(335, 46)
        Me.OrderInfo.TabIndex = 59
        Me.OrderInfo.Text = "اطلاعات شماره و سفارش دهنده"
        Me.OrderInfo.UseVisualStyleBackColor = False
        '
        'ReportReciepcButt
        '
        Me.ReportReciepcButt.BackColor = System.Drawing.Color.Transparent
        Me.ReportReciepcButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ReportReciepcButt.FlatAppearance.BorderSize = 0
        Me.ReportReciepcButt.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.ReportReciepcButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.ReportReciepcButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ReportReciepcButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportReciepcButt.Font = New System.Drawing.Font("B Zar", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ReportReciepcButt.ForeColor = System.Drawing.Color.Black
        Me.ReportReciepcButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReportReciepcButt.Location = New System.Drawing.Point(104, 596)
        Me.ReportReciepcButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ReportReciepcButt.Name = "ReportReciepcButt"
        Me.ReportReciepcButt.Size = New System.Drawing.Size(110, 55)
        Me.ReportReciepcButt.TabIndex = 60
        Me.ReportReciepcButt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ReportReciepcButt.UseVisualStyleBackColor = False
        '
        'ReportNumberButt
        '
        Me.ReportNumberButt.BackColor = System.Drawing.Color.Transparent
        Me.ReportNumberButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ReportNumberButt.FlatAppearance.BorderSize = 0
        Me.ReportNumberButt.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.ReportNumberButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.ReportNumberButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ReportNumberButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportNumberButt.Font = New System.Drawing.Font("B Zar", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ReportNumberButt.ForeColor = System.Drawing.Color.Black
        Me.ReportNumberButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReportNumberButt.Location = New System.Drawing.Point(210, 596)
        Me.ReportNumberButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ReportNumberButt.Name = "ReportNumberButt"
        Me.ReportNumberButt.Size = New System.Drawing.Size(112, 55)
        Me.ReportNumberButt.TabIndex = 62
        Me.ReportNumberButt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ReportNumberButt.UseVisualStyleBackColor = False
        '
        'ReporPriceButt
        '
        Me.ReporPriceButt.BackColor = System.Drawing.Color.Transparent
        Me.ReporPriceButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ReporPriceButt.FlatAppearance.BorderSize = 0
        Me.ReporPriceButt.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.ReporPriceButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.ReporPriceButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ReporPriceButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReporPriceButt.Font = New System.Drawing.Font("B Zar", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ReporPriceButt.ForeColor = System.Drawing.Color.Black
        Me.ReporPriceButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReporPriceButt.Location = New System.Drawing.Point(320, 596)
        Me.ReporPriceButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ReporPriceButt.Name = "ReporPriceButt"
        Me.ReporPriceButt.Size = New System.Drawing.Size(110, 55)
        Me.ReporPriceButt.TabIndex = 61
        Me.ReporPriceButt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ReporPriceButt.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(32, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(439, 444)
        Me.PictureBox1.TabIndex = 58
        Me.PictureBox1.TabStop = False
        '
        'SearchTel
        '
        Me.SearchTel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchTel.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.SearchTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SearchTel.Font = New System.Drawing.Font("B Zar", 14.0!)
        Me.SearchTel.Location = New System.Drawing.Point(860, 33)
        Me.SearchTel.MaxLength = 11
        Me.SearchTel.Name = "SearchTel"
        Me.SearchTel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchTel.Size = New System.Drawing.Size(87, 35)
        Me.SearchTel.TabIndex = 355
        Me.SearchTel.TabStop = False
        Me.SearchTel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PrintButt
        '
        Me.PrintButt.AccessibleDescription = "0000010"
        Me.PrintButt.BackColor = System.Drawing.Color.Transparent
        Me.PrintButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.PrintButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DarkGray
        Me.PrintButt.Location = New System.Drawing.Point(480, 450)
        Me.PrintButt.Name = "PrintButt"
        Me.PrintButt.Size = New System.Drawing.Size(79, 42)
        Me.PrintButt.TabIndex = 357
        Me.PrintButt.Text = "چاپ"
        Me.PrintButt.UseVisualStyleBackColor = False
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AccessibleName = "1000031"
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(480, 410)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(79, 42)
        Me.VirtualKeyboardButt.TabIndex = 359
        Me.VirtualKeyboardButt.Text = "تقویم"
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'CalButt
        '
        Me.CalButt.AccessibleDescription = "اتصال"
        Me.CalButt.Location = New System.Drawing.Point(580, 410)
        Me.CalButt.Name = "CalButt"
        Me.CalButt.Size = New System.Drawing.Size(79, 42)
        Me.CalButt.TabIndex = 360
        Me.CalButt.Text = "اتصال"
        Me.CalButt.UseVisualStyleBackColor = True
        '
        'BespokenButt
        '
        Me.BespokenButt.AccessibleDescription = "1000065"
        Me.BespokenButt.Location = New System.Drawing.Point(580, 450)
        Me.BespokenButt.Name = "BespokenButt"
        Me.BespokenButt.Size = New System.Drawing.Size(79, 42)
        Me.BespokenButt.TabIndex = 361
        Me.BespokenButt.Text = "آبکشی"
        Me.BespokenButt.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 30
        '
        'OfficialPrintButt
        '
        Me.OfficialPrintButt.AccessibleDescription = "چاپ رسمی"
        Me.OfficialPrintButt.Location = New System.Drawing.Point(480, 530)
        Me.OfficialPrintButt.Name = "OfficialPrintButt"
        Me.OfficialPrintButt.Size = New System.Drawing.Size(79, 42)
        Me.OfficialPrintButt.TabIndex = 362
        Me.OfficialPrintButt.Text = "چاپ رسمی"
        Me.OfficialPrintButt.UseVisualStyleBackColor = True
        Me.OfficialPrintButt.Visible = False
        '
        'AboutUsButt
        '
        Me.AboutUsButt.AccessibleDescription = "درباره ما"
        Me.AboutUsButt.Location = New System.Drawing.Point(580, 530)
        Me.AboutUsButt.Name = "AboutUsButt"
        Me.AboutUsButt.Size = New System.Drawing.Size(79, 42)
        Me.AboutUsButt.TabIndex = 363
        Me.AboutUsButt.Text = "درباره ما"
        Me.AboutUsButt.UseVisualStyleBackColor = True
        Me.AboutUsButt.Visible = False
        '
        'PanelCallerID
        '
        Me.PanelCallerID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelCallerID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCallerID.Controls.Add(Me.CustomerCode4)
        Me.PanelCallerID.Controls.Add(Me.CustomerCode3)
        Me.PanelCallerID.Controls.Add(Me.CustomOrder3)
        Me.PanelCallerID.Controls.Add(Me.CustomOrder4)
        Me.PanelCallerID.Controls.Add(Me.CustomEdit3)
        Me.PanelCallerID.Controls.Add(Me.CustomEdit4)
        Me.PanelCallerID.Controls.Add(Me.LineButt3)
        Me.PanelCallerID.Controls.Add(Me.LineButt4)
        Me.PanelCallerID.Controls.Add(Me.TelNumber3)
        Me.PanelCallerID.Controls.Add(Me.TelNumber4)
        Me.PanelCallerID.Controls.Add(Me.CustomerName3)
        Me.PanelCallerID.Controls.Add(Me.CustomerName4)
        Me.PanelCallerID.Controls.Add(Me.Label10)
        Me.PanelCallerID.Controls.Add(Me.Label12)
        Me.PanelCallerID.Controls.Add(Me.CustomOrder1)
        Me.PanelCallerID.Controls.Add(Me.CustomOrder2)
        Me.PanelCallerID.Controls.Add(Me.CustomOrder0)
        Me.PanelCallerID.Controls.Add(Me.CustomEdit1)
        Me.PanelCallerID.Controls.Add(Me.CustomEdit2)
        Me.PanelCallerID.Controls.Add(Me.CustomEdit0)
        Me.PanelCallerID.Controls.Add(Me.LineButt0)
        Me.PanelCallerID.Controls.Add(Me.LineButt1)
        Me.PanelCallerID.Controls.Add(Me.LineButt2)
        Me.PanelCallerID.Controls.Add(Me.TelNumber1)
        Me.PanelCallerID.Controls.Add(Me.TelNumber2)
        Me.PanelCallerID.Controls.Add(Me.SearchName)
        Me.PanelCallerID.Controls.Add(Me.SearchTel)
        Me.PanelCallerID.Controls.Add(Me.CustomerName1)
        Me.PanelCallerID.Controls.Add(Me.CustomerName2)
        Me.PanelCallerID.Controls.Add(Me.SearchCode)
        Me.PanelCallerID.Controls.Add(Me.TelNumber0)
        Me.PanelCallerID.Controls.Add(Me.CustomerName0)
        Me.PanelCallerID.Controls.Add(Me.Lb_Tel)
        Me.PanelCallerID.Controls.Add(Me.Lb_CustomerCode)
        Me.PanelCallerID.Controls.Add(Me.Label6)
        Me.PanelCallerID.Controls.Add(Me.CustomerCode1)
        Me.PanelCallerID.Controls.Add(Me.CustomerCode2)
        Me.PanelCallerID.Controls.Add(Me.CustomerCode0)
        Me.PanelCallerID.Location = New System.Drawing.Point(481, 639)
        Me.PanelCallerID.Name = "PanelCallerID"
        Me.PanelCallerID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.PanelCallerID.Size = New System.Drawing.Size(1026, 142)
        Me.PanelCallerID.TabIndex = 364
        '
        'CustomerCode4
        '
        Me.CustomerCode4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerCode4.AutoSize = True
        Me.CustomerCode4.Location = New System.Drawing.Point(315, 70)
        Me.CustomerCode4.Name = "CustomerCode4"
        Me.CustomerCode4.Size = New System.Drawing.Size(0, 28)
        Me.CustomerCode4.TabIndex = 504
        '
        'CustomerCode3
        '
        Me.CustomerCode3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerCode3.AutoSize = True
        Me.CustomerCode3.Location = New System.Drawing.Point(435, 70)
        Me.CustomerCode3.Name = "CustomerCode3"
        Me.CustomerCode3.Size = New System.Drawing.Size(0, 28)
        Me.CustomerCode3.TabIndex = 503
        '
        'CustomOrder3
        '
        Me.CustomOrder3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomOrder3.Location = New System.Drawing.Point(376, 56)
        Me.CustomOrder3.Name = "CustomOrder3"
        Me.CustomOrder3.Size = New System.Drawing.Size(62, 31)
        Me.CustomOrder3.TabIndex = 499
        Me.CustomOrder3.Text = "ثبت سفارش"
        Me.CustomOrder3.UseVisualStyleBackColor = True
        Me.CustomOrder3.Visible = False
        '
        'CustomOrder4
        '
        Me.CustomOrder4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomOrder4.Location = New System.Drawing.Point(256, 56)
        Me.CustomOrder4.Name = "CustomOrder4"
        Me.CustomOrder4.Size = New System.Drawing.Size(62, 31)
        Me.CustomOrder4.TabIndex = 500
        Me.CustomOrder4.Text = "ثبت سفارش"
        Me.CustomOrder4.UseVisualStyleBackColor = True
        Me.CustomOrder4.Visible = False
        '
        'CustomEdit3
        '
        Me.CustomEdit3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomEdit3.Location = New System.Drawing.Point(376, 77)
        Me.CustomEdit3.Name = "CustomEdit3"
        Me.CustomEdit3.Size = New System.Drawing.Size(62, 31)
        Me.CustomEdit3.TabIndex = 501
        Me.CustomEdit3.Text = "ویرایش"
        Me.CustomEdit3.UseVisualStyleBackColor = True
        Me.CustomEdit3.Visible = False
        '
        'CustomEdit4
        '
        Me.CustomEdit4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomEdit4.Location = New System.Drawing.Point(256, 77)
        Me.CustomEdit4.Name = "CustomEdit4"
        Me.CustomEdit4.Size = New System.Drawing.Size(62, 31)
        Me.CustomEdit4.TabIndex = 502
        Me.CustomEdit4.Text = "ویرایش"
        Me.CustomEdit4.UseVisualStyleBackColor = True
        Me.CustomEdit4.Visible = False
        '
        'LineButt3
        '
        Me.LineButt3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineButt3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LineButt3.Location = New System.Drawing.Point(375, 0)
        Me.LineButt3.Name = "LineButt3"
        Me.LineButt3.Size = New System.Drawing.Size(120, 33)
        Me.LineButt3.TabIndex = 491
        Me.LineButt3.Text = "خط 3"
        Me.LineButt3.UseVisualStyleBackColor = True
        '
        'LineButt4
        '
        Me.LineButt4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineButt4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LineButt4.Location = New System.Drawing.Point(253, 0)
        Me.LineButt4.Name = "LineButt4"
        Me.LineButt4.Size = New System.Drawing.Size(120, 33)
        Me.LineButt4.TabIndex = 492
        Me.LineButt4.Text = "خط 4"
        Me.LineButt4.UseVisualStyleBackColor = True
        '
        'TelNumber3
        '
        Me.TelNumber3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TelNumber3.AutoSize = True
        Me.TelNumber3.Location = New System.Drawing.Point(376, 34)
        Me.TelNumber3.Name = "TelNumber3"
        Me.TelNumber3.Size = New System.Drawing.Size(0, 28)
        Me.TelNumber3.TabIndex = 493
        '
        'TelNumber4
        '
        Me.TelNumber4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TelNumber4.AutoSize = True
        Me.TelNumber4.Location = New System.Drawing.Point(256, 34)
        Me.TelNumber4.Name = "TelNumber4"
        Me.TelNumber4.Size = New System.Drawing.Size(0, 28)
        Me.TelNumber4.TabIndex = 494
        '
        'CustomerName3
        '
        Me.CustomerName3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerName3.AutoSize = True
        Me.CustomerName3.Location = New System.Drawing.Point(376, 107)
        Me.CustomerName3.Name = "CustomerName3"
        Me.CustomerName3.Size = New System.Drawing.Size(0, 28)
        Me.CustomerName3.TabIndex = 497
        '
        'CustomerName4
        '
        Me.CustomerName4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerName4.AutoSize = True
        Me.CustomerName4.Location = New System.Drawing.Point(256, 109)
        Me.CustomerName4.Name = "CustomerName4"
        Me.CustomerName4.Size = New System.Drawing.Size(0, 28)
        Me.CustomerName4.TabIndex = 498
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(439, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 28)
        Me.Label10.TabIndex = 495
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(320, 71)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 28)
        Me.Label12.TabIndex = 496
        '
        'CustomEdit1
        '
        Me.CustomEdit1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomEdit1.Location = New System.Drawing.Point(620, 77)
        Me.CustomEdit1.Name = "CustomEdit1"
        Me.CustomEdit1.Size = New System.Drawing.Size(62, 31)
        Me.CustomEdit1.TabIndex = 357
        Me.CustomEdit1.Text = "ویرایش"
        Me.CustomEdit1.UseVisualStyleBackColor = True
        Me.CustomEdit1.Visible = False
        '
        'CustomEdit2
        '
        Me.CustomEdit2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomEdit2.Location = New System.Drawing.Point(500, 77)
        Me.CustomEdit2.Name = "CustomEdit2"
        Me.CustomEdit2.Size = New System.Drawing.Size(62, 31)
        Me.CustomEdit2.TabIndex = 358
        Me.CustomEdit2.Text = "ویرایش"
        Me.CustomEdit2.UseVisualStyleBackColor = True
        Me.CustomEdit2.Visible = False
        '
        'CustomEdit0
        '
        Me.CustomEdit0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomEdit0.Location = New System.Drawing.Point(740, 77)
        Me.CustomEdit0.Name = "CustomEdit0"
        Me.CustomEdit0.Size = New System.Drawing.Size(62, 31)
        Me.CustomEdit0.TabIndex = 359
        Me.CustomEdit0.Text = "ویرایش"
        Me.CustomEdit0.UseVisualStyleBackColor = True
        Me.CustomEdit0.Visible = False
        '
        'SearchName
        '
        Me.SearchName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchName.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.SearchName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SearchName.Font = New System.Drawing.Font("B Zar", 14.0!)
        Me.SearchName.Location = New System.Drawing.Point(860, 103)
        Me.SearchName.MaxLength = 50
        Me.SearchName.Name = "SearchName"
        Me.SearchName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchName.Size = New System.Drawing.Size(87, 35)
        Me.SearchName.TabIndex = 356
        Me.SearchName.TabStop = False
        Me.SearchName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PanelTable
        '
        Me.PanelTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelTable.AutoScroll = True
        Me.PanelTable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTable.Location = New System.Drawing.Point(481, 536)
        Me.PanelTable.Name = "PanelTable"
        Me.PanelTable.Size = New System.Drawing.Size(1026, 97)
        Me.PanelTable.TabIndex = 367
        Me.PanelTable.Visible = False
        '
        'ReadyButt
        '
        Me.ReadyButt.AccessibleName = "فقط آماده"
        Me.ReadyButt.Location = New System.Drawing.Point(480, 490)
        Me.ReadyButt.Name = "ReadyButt"
        Me.ReadyButt.Size = New System.Drawing.Size(79, 42)
        Me.ReadyButt.TabIndex = 369
        Me.ReadyButt.Text = "فقط آماده"
        Me.ReadyButt.UseVisualStyleBackColor = True
        Me.ReadyButt.Visible = False
        '
        'DeliveryButt
        '
        Me.DeliveryButt.AccessibleName = "1000031"
        Me.DeliveryButt.Location = New System.Drawing.Point(580, 490)
        Me.DeliveryButt.Name = "DeliveryButt"
        Me.DeliveryButt.Size = New System.Drawing.Size(79, 42)
        Me.DeliveryButt.TabIndex = 370
        Me.DeliveryButt.Text = "فقط تحویل"
        Me.DeliveryButt.UseVisualStyleBackColor = True
        Me.DeliveryButt.Visible = False
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.DataPropertyName = "DeleteCommand"
        Me.DataGridViewImageColumn1.HeaderText = "حذف"
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.ToolTipText = "حذف"
        Me.DataGridViewImageColumn1.Width = 60
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.DataPropertyName = "IncreaseCommand"
        Me.DataGridViewImageColumn2.HeaderText = "زیاد"
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn2.Width = 60
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.DataPropertyName = "DecreaseCommand"
        Me.DataGridViewImageColumn3.HeaderText = "کم"
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn3.Width = 60
        '
        'RadioMosh
        '
        Me.RadioMosh.AutoSize = True
        Me.RadioMosh.BackColor = System.Drawing.Color.LightGray
        Me.RadioMosh.BackgroundImage = CType(resources.GetObject("RadioMosh.BackgroundImage"), System.Drawing.Image)
        Me.RadioMosh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RadioMosh.Checked = True
        Me.RadioMosh.Font = New System.Drawing.Font("B Zar", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RadioMosh.ForeColor = System.Drawing.Color.White
        Me.RadioMosh.Location = New System.Drawing.Point(581, 580)
        Me.RadioMosh.Name = "RadioMosh"
        Me.RadioMosh.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RadioMosh.Size = New System.Drawing.Size(77, 44)
        Me.RadioMosh.TabIndex = 366
        Me.RadioMosh.TabStop = True
        Me.RadioMosh.Text = "مشتری"
        Me.RadioMosh.UseVisualStyleBackColor = False
        Me.RadioMosh.Visible = False
        '
        'RadioPakat
        '
        Me.RadioPakat.AutoSize = True
        Me.RadioPakat.BackColor = System.Drawing.Color.LightGray
        Me.RadioPakat.BackgroundImage = CType(resources.GetObject("RadioPakat.BackgroundImage"), System.Drawing.Image)
        Me.RadioPakat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RadioPakat.Font = New System.Drawing.Font("B Zar", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RadioPakat.ForeColor = System.Drawing.Color.White
        Me.RadioPakat.Location = New System.Drawing.Point(481, 580)
        Me.RadioPakat.Name = "RadioPakat"
        Me.RadioPakat.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RadioPakat.Size = New System.Drawing.Size(77, 44)
        Me.RadioPakat.TabIndex = 365
        Me.RadioPakat.Text = "مشتری"
        Me.RadioPakat.UseVisualStyleBackColor = False
        Me.RadioPakat.Visible = False
        '
        'Reset
        '
        Me.Reset.BackColor = System.Drawing.Color.Transparent
        Me.Reset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Reset.FlatAppearance.BorderSize = 0
        Me.Reset.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Reset.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Reset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Reset.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Reset.ForeColor = System.Drawing.Color.White
        Me.Reset.Image = CType(resources.GetObject("Reset.Image"), System.Drawing.Image)
        Me.Reset.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Reset.Location = New System.Drawing.Point(1159, 55)
        Me.Reset.Margin = New System.Windows.Forms.Padding(0)
        Me.Reset.Name = "Reset"
        Me.Reset.Size = New System.Drawing.Size(124, 76)
        Me.Reset.TabIndex = 57
        Me.Reset.UseVisualStyleBackColor = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(1455, -1)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(139, 495)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 69
        Me.PictureBox4.TabStop = False
        '
        'CancelButt
        '
        Me.CancelButt.AllowDrop = True
        Me.CancelButt.BackColor = System.Drawing.Color.Transparent
        Me.CancelButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButt.CausesValidation = False
        Me.CancelButt.FlatAppearance.BorderSize = 0
        Me.CancelButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.CancelButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.CancelButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelButt.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CancelButt.ForeColor = System.Drawing.Color.White
        Me.CancelButt.Image = CType(resources.GetObject("CancelButt.Image"), System.Drawing.Image)
        Me.CancelButt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CancelButt.Location = New System.Drawing.Point(1035, 54)
        Me.CancelButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CancelButt.Name = "CancelButt"
        Me.CancelButt.Size = New System.Drawing.Size(122, 77)
        Me.CancelButt.TabIndex = 54
        Me.CancelButt.TabStop = False
        Me.CancelButt.UseVisualStyleBackColor = False
        '
        'PayBillButt
        '
        Me.PayBillButt.AccessibleDescription = "1000014"
        Me.PayBillButt.BackColor = System.Drawing.Color.Transparent
        Me.PayBillButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PayBillButt.FlatAppearance.BorderSize = 0
        Me.PayBillButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PayBillButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.PayBillButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PayBillButt.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PayBillButt.ForeColor = System.Drawing.Color.White
        Me.PayBillButt.Image = CType(resources.GetObject("PayBillButt.Image"), System.Drawing.Image)
        Me.PayBillButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PayBillButt.Location = New System.Drawing.Point(1010, 301)
        Me.PayBillButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayBillButt.Name = "PayBillButt"
        Me.PayBillButt.Size = New System.Drawing.Size(125, 74)
        Me.PayBillButt.TabIndex = 53
        Me.PayBillButt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PayBillButt.UseVisualStyleBackColor = False
        '
        'Search
        '
        Me.Search.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Search.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Search.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Search.FlatAppearance.BorderSize = 0
        Me.Search.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Search.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Search.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Search.Font = New System.Drawing.Font("B Zar", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Search.Image = CType(resources.GetObject("Search.Image"), System.Drawing.Image)
        Me.Search.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Search.Location = New System.Drawing.Point(997, 151)
        Me.Search.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Search.Name = "Search"
        Me.Search.Size = New System.Drawing.Size(132, 39)
        Me.Search.TabIndex = 51
        Me.Search.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Search.UseVisualStyleBackColor = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(441, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(562, 425)
        Me.PictureBox3.TabIndex = 68
        Me.PictureBox3.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(1002, 131)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(302, 169)
        Me.PictureBox5.TabIndex = 358
        Me.PictureBox5.TabStop = False
        '
        'SaloonButt
        '
        Me.SaloonButt.AccessibleDescription = "1000010"
        Me.SaloonButt.BackColor = System.Drawing.Color.Transparent
        Me.SaloonButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SaloonButt.FlatAppearance.BorderSize = 0
        Me.SaloonButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.SaloonButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.SaloonButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SaloonButt.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SaloonButt.ForeColor = System.Drawing.Color.White
        Me.SaloonButt.Image = CType(resources.GetObject("SaloonButt.Image"), System.Drawing.Image)
        Me.SaloonButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaloonButt.Location = New System.Drawing.Point(1160, 300)
        Me.SaloonButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaloonButt.Name = "SaloonButt"
        Me.SaloonButt.Size = New System.Drawing.Size(122, 75)
        Me.SaloonButt.TabIndex = 368
        Me.SaloonButt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SaloonButt.UseVisualStyleBackColor = False
        Me.SaloonButt.Visible = False
        '
        'Courier
        '
        Me.Courier.AccessibleDescription = "1000015"
        Me.Courier.BackColor = System.Drawing.Color.Transparent
        Me.Courier.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Courier.FlatAppearance.BorderSize = 0
        Me.Courier.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Courier.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Courier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Courier.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Courier.ForeColor = System.Drawing.Color.White
        Me.Courier.Image = CType(resources.GetObject("Courier.Image"), System.Drawing.Image)
        Me.Courier.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Courier.Location = New System.Drawing.Point(1140, 300)
        Me.Courier.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Courier.Name = "Courier"
        Me.Courier.Size = New System.Drawing.Size(122, 75)
        Me.Courier.TabIndex = 326
        Me.Courier.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Courier.UseVisualStyleBackColor = False
        '
        'Txt_GoodTopic
        '
        Me.Txt_GoodTopic.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Txt_GoodTopic.Font = New System.Drawing.Font("B Zar", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_GoodTopic.Location = New System.Drawing.Point(1309, 19)
        Me.Txt_GoodTopic.MaxLength = 250
        Me.Txt_GoodTopic.Name = "Txt_GoodTopic"
        Me.Txt_GoodTopic.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_GoodTopic.Size = New System.Drawing.Size(138, 31)
        Me.Txt_GoodTopic.TabIndex = 371
        '
        'Lb_Search
        '
        Me.Lb_Search.AutoSize = True
        Me.Lb_Search.Location = New System.Drawing.Point(1453, 19)
        Me.Lb_Search.Name = "Lb_Search"
        Me.Lb_Search.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Search.Size = New System.Drawing.Size(59, 28)
        Me.Lb_Search.TabIndex = 372
        Me.Lb_Search.Text = "جستجو"
        '
        'TouchView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1506, 749)
        Me.Controls.Add(Me.Txt_GoodTopic)
        Me.Controls.Add(Me.Lb_Search)
        Me.Controls.Add(Me.OfficialPrintButt)
        Me.Controls.Add(Me.DeliveryButt)
        Me.Controls.Add(Me.StatusTxt)
        Me.Controls.Add(Me.DiscountTxt)
        Me.Controls.Add(Me.YEARCOMBOS)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.MONTHCOMBOS)
        Me.Controls.Add(Me.ReadyButt)
        Me.Controls.Add(Me.DAYCOMBOS)
        Me.Controls.Add(Me.AboutUsButt)
        Me.Controls.Add(Me.CBNowDate)
        Me.Controls.Add(Me.RadioMosh)
        Me.Controls.Add(Me.RadioPakat)
        Me.Controls.Add(Me.PrintButt)
        Me.Controls.Add(Me.BespokenButt)
        Me.Controls.Add(Me.CalButt)
        Me.Controls.Add(Me.TotalPriceTxt)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LbDiscountUnit)
        Me.Controls.Add(Me.LbDiscount)
        Me.Controls.Add(Me.ElseBespokenLab)
        Me.Controls.Add(Me.ElseBespokenTxt)
        Me.Controls.Add(Me.BespokenTxt)
        Me.Controls.Add(Me.SearchNumber)
        Me.Controls.Add(Me.CustomerInfoText)
        Me.Controls.Add(Me.Reset)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.LbOrderNo)
        Me.Controls.Add(Me.CancelButt)
        Me.Controls.Add(Me.PayBillButt)
        Me.Controls.Add(Me.Search)
        Me.Controls.Add(Me.DGVSelectedGoods)
        Me.Controls.Add(Me.LbTotalPriceUnit)
        Me.Controls.Add(Me.LbTotalPrice)
        Me.Controls.Add(Me.OrderNumberTxt)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.OrderTimeTxt)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.SaloonButt)
        Me.Controls.Add(Me.Courier)
        Me.Controls.Add(Me.PanelTable)
        Me.Controls.Add(Me.PanelCallerID)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("B Zar", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Name = "TouchView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "منیجر - نسخه تاچ اسکرین"
        CType(Me.DGVOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVPayBillOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVCanceledOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVSelectedGoods, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCallerID.ResumeLayout(False)
        Me.PanelCallerID.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
