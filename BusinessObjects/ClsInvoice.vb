Imports MySql.Data.MySqlClient

''' <summary>
''' Holds one invoice's header, ship-to, tender, tax and customer details as plain values. It loads
''' them through DataLayer.DataAccess stored-procedure calls built from connString. An instance made
''' with only a connection string serves as the loader, and PopulateInvoice returns a separate new
''' instance.
''' </summary>
Public Class ClsInvoice
    Private cmd As New MySqlCommand
    Private conn As New MySqlConnection
    Private da As New MySqlDataAdapter
    Private ds As New DataSet()
    ''' <summary>
    ''' Both constructors set this, and it is the only instance state the loading methods use.
    ''' GetDataSet and GetNonSyncedInvoices hand it to DataLayer.DataAccess, and PopulateInvoice
    ''' passes it to the invoice it builds, so a loaded invoice can load further invoices over the
    ''' same connection string.
    ''' </summary>
    Private connString As String
    ''' <summary>
    ''' The full constructor fills this from its autoID argument, and a load fills it from the
    ''' AutoID column. GetDataSet takes the id as its own argument, so the value held here plays no
    ''' part in choosing which row is loaded.
    ''' </summary>
    Private autoID As Integer
    Private ledgerID As Integer
    ''' <summary>
    ''' Dates here and in ShipDate, OrderDate and dateOrig are held as String. Comparing two of them
    ''' with = or &lt; compares text, not points in time: for example "10/1" sorts before "9/30".
    ''' </summary>
    Private invoiceDate As String
    ''' <summary>
    ''' The customer number is loaded from the CustNo column. The customer's own name and address
    ''' live in company through country, apart from the ShipTo fields, so the two addresses may
    ''' differ and each is kept as given.
    ''' </summary>
    Private custNum As Integer
    ''' <summary>
    ''' The ShipTo fields form the delivery address. Each loads from a column of the same name
    ''' except ShipToFName, ShipToLName and ShipToProv, whose columns are ShipToFirstName,
    ''' ShipToLastName and ShipToProvince.
    ''' </summary>
    Private ShipToCompany As String
    Private ShipToFName As String
    Private ShipToLName As String
    Private ShipToA1 As String
    Private ShipToA2 As String
    Private ShipToCity As String
    Private ShipToProv As String
    Private ShipToPC As String
    Private ShipToCountry As String
    ''' <summary>
    ''' This is an Integer loaded from OrderNo through nullHelper.Int, unlike the text fields around
    ''' it, which load with ToString.
    ''' </summary>
    Private OrderNum As Integer
    Private ShipDate As String
    Private FOB As String
    Private ShipVia As String 'Invoice header variables
    Private Terms As String
    ''' <summary>
    ''' Tender1 pairs with Amount1, and Tender2 with Amount2, throughout this class. The full
    ''' constructor takes them as t1/a1 and t2/a2, and PopulateInvoice reads the Tender and Amount
    ''' columns with the same digit.
    ''' </summary>
    Private Tender1 As String
    Private Tender2 As String
    ''' <summary>
    ''' Money values in this class are Decimal, so a sum such as 0.10 + 0.20 comes out as exactly
    ''' 0.30, with no binary rounding.
    ''' </summary>
    Private Amount1 As Decimal
    Private Amount2 As Decimal
    ''' <summary>
    ''' There are two tax slots, each a charge plus a name. Slot 1 loads from Tax1Charge and
    ''' Tax1Name, and slot 2 loads from Tax2Charge and Tax2name.
    ''' </summary>
    Private Tax1Charge As Decimal
    Private Tax2Charge As Decimal
    Private Tax1Name As String
    Private Tax2Name As String
    Private Banner As String
    Private UserName As String
    Private Station As String
    Private OrderDate As String
    ''' <summary>
    ''' The delivery amount is Decimal and loads from the Delivery column through nullHelper.Dec.
    ''' </summary>
    Private Delivery As Decimal
    ''' <summary>
    ''' Discount is a Decimal amount, while DiscountedFor and DiscountedBy are text. All three load
    ''' from columns of their own names.
    ''' </summary>
    Private DiscountedFor As String
    Private BOL As Integer
    ''' <summary>
    ''' This is Decimal rather than Integer, so a value such as 2.5 survives both the full
    ''' constructor and PopulateInvoice unchanged.
    ''' </summary>
    Private pieceCount As Decimal
    Private projtitle As String
    ''' <summary>
    ''' The ship-to phone is held as text and loads with ToString from ShipToPhone, so any
    ''' formatting characters in the stored value are kept.
    ''' </summary>
    Private shipToPhone As String
    Private dateOrig As String
    Private Auth1 As String
    Private Auth2 As String
    Private OType As String
    ''' <summary>
    ''' Held as String, so a value with leading zeros or letters, such as 00123A, keeps its exact
    ''' text. It loads with ToString from the PONo column.
    ''' </summary>
    Private PONo As String
    Private Chng As Decimal
    ''' <summary>
    ''' Loaded from the lowercase weight column through nullHelper.Dec, so fractional weights are
    ''' kept.
    ''' </summary>
    Private Wt As Decimal
    Private SRNo As Integer
    Private NoPrnt As Integer
    Private DiscountedBy As String
    ''' <summary>
    ''' These customer fields are separate from the ShipTo block. A load fills them from the
    ''' unprefixed columns Company, FirstName, LastName, A1, A2, City, Province, PC and Country.
    ''' </summary>
    Private company As String
    Private firstname As String
    Private lastname As String
    Private address1 As String
    Private address2 As String
    Private city As String
    Private PC As String
    Private province As String
    Private country As String
    Private storeid As String 'Customers Variables
    Private SRead As Boolean
    Private Discount As Decimal
    ''' <summary>
    ''' An Integer loaded from the SaleType column through nullHelper.Int. The full constructor
    ''' takes it as sType.
    ''' </summary>
    Private SaleType As Integer
    Private CommUser As String
    ''' <summary>
    ''' layaway and del are the Boolean flags. A load fills them through nullHelper.Bool from the
    ''' Layaway and Del columns.
    ''' </summary>
    Private layaway As Boolean
    Private deposit As Decimal
    Private subtot As Decimal
    Private tx1 As Decimal
    Private tx2 As Decimal
    Private tot As Decimal
    Private dad As Decimal
    Private del As Boolean
    ''' <summary>
    ''' These are public fields, not properties. Binding or reflection code that lists only
    ''' properties will not see EditUser, EditDate, Ver or TikTagFee.
    ''' </summary>
    Public EditUser As String
    Public EditDate As String
    Private cur As String
    ''' <summary>
    ''' Decimal, loaded from the Rate column through nullHelper.Dec, while cur and eml beside it
    ''' load as text from Cur and Eml.
    ''' </summary>
    Private rate As Decimal
    Private eml As String
    Public Ver As Integer
    Public TikTagFee As Decimal

    ''' <summary>
    ''' Every property in this class only stores or returns its backing field, with no checks. Any
    ''' value is accepted as given, including Nothing, an empty string or a negative number.
    ''' </summary>
    Public Property InvAutoID() As Integer
        Get
            Return autoID
        End Get
        Set(ByVal Value As Integer)
            autoID = Value
        End Set
    End Property
    Public Property InvLedgerID() As Integer
        Get
            Return ledgerID
        End Get
        Set(ByVal Value As Integer)
            ledgerID = Value
        End Set
    End Property
    Public Property InvDate() As String
        Get
            Return invoiceDate
        End Get
        Set(ByVal value As String)
            invoiceDate = value
        End Set
    End Property
    Public Property CustomerNum() As Integer
        Get
            Return custNum
        End Get
        Set(ByVal Value As Integer)
            custNum = Value
        End Set
    End Property 'Invoice Variable Properties
    Public Property ShipToComp() As String
        Get
            Return ShipToCompany
        End Get
        Set(ByVal Value As String)
            ShipToCompany = Value
        End Set
    End Property
    Public Property ShipToFirstN() As String
        Get
            Return ShipToFName
        End Get
        Set(ByVal Value As String)
            ShipToFName = Value
        End Set
    End Property
    Public Property ShipToLastN() As String
        Get
            Return ShipToLName
        End Get
        Set(ByVal Value As String)
            ShipToLName = Value
        End Set
    End Property
    Public Property ShipToAdd1() As String
        Get
            Return ShipToA1
        End Get
        Set(ByVal Value As String)
            ShipToA1 = Value
        End Set
    End Property
    Public Property ShipToAdd2() As String
        Get
            Return ShipToA2
        End Get
        Set(ByVal Value As String)
            ShipToA2 = Value
        End Set
    End Property
    Public Property ShipToCityGS() As String
        Get
            Return ShipToCity
        End Get
        Set(ByVal Value As String)
            ShipToCity = Value
        End Set
    End Property
    Public Property ShipToProvince() As String
        Get
            Return ShipToProv
        End Get
        Set(ByVal Value As String)
            ShipToProv = Value
        End Set
    End Property
    Public Property ShipToPostal() As String
        Get
            Return ShipToPC
        End Get
        Set(ByVal Value As String)
            ShipToPC = Value
        End Set
    End Property
    ''' <summary>
    ''' Despite its name, this reads and writes the ship-to country held in ShipToCountry.
    ''' </summary>
    Public Property ShipToCount() As String
        Get
            Return ShipToCountry
        End Get
        Set(ByVal Value As String)
            ShipToCountry = Value
        End Set
    End Property
    Public Property OrderNumber() As Integer
        Get
            Return OrderNum
        End Get
        Set(ByVal Value As Integer)
            OrderNum = Value
        End Set
    End Property
    Public Property ShipDateGS() As String
        Get
            Return ShipDate
        End Get
        Set(ByVal Value As String)
            ShipDate = Value
        End Set
    End Property
    Public Property FOBGS() As String
        Get
            Return FOB
        End Get
        Set(ByVal Value As String)
            FOB = Value
        End Set
    End Property
    Public Property ShipVIAGS() As String
        Get
            Return ShipVia
        End Get
        Set(ByVal Value As String)
            ShipVia = Value
        End Set
    End Property
    Public Property InvTerms() As String
        Get
            Return Terms
        End Get
        Set(ByVal Value As String)
            Terms = Value
        End Set
    End Property
    Public Property Tend1() As String
        Get
            Return Tender1
        End Get
        Set(ByVal Value As String)
            Tender1 = Value
        End Set
    End Property
    Public Property Tend2() As String
        Get
            Return Tender2
        End Get
        Set(ByVal Value As String)
            Tender2 = Value
        End Set
    End Property
    Public Property Amt1() As Decimal
        Get
            Return Amount1
        End Get
        Set(ByVal Value As Decimal)
            Amount1 = Value
        End Set
    End Property
    Public Property Amt2() As Decimal
        Get
            Return Amount2
        End Get
        Set(ByVal Value As Decimal)
            Amount2 = Value
        End Set
    End Property
    Public Property TaxCharge1() As Decimal
        Get
            Return Tax1Charge
        End Get
        Set(ByVal Value As Decimal)
            Tax1Charge = Value
        End Set
    End Property
    Public Property TaxCharge2() As Decimal
        Get
            Return Tax2Charge
        End Get
        Set(ByVal Value As Decimal)
            Tax2Charge = Value
        End Set
    End Property
    Public Property TaxName1() As String
        Get
            Return Tax1Name
        End Get
        Set(ByVal Value As String)
            Tax1Name = Value
        End Set
    End Property
    Public Property TaxName2() As String
        Get
            Return Tax2Name
        End Get
        Set(ByVal Value As String)
            Tax2Name = Value
        End Set
    End Property
    Public Property InvBanner() As String
        Get
            Return Banner
        End Get
        Set(ByVal Value As String)
            Banner = Value
        End Set
    End Property
    Public Property InvDiscount() As Decimal
        Get
            Return Discount
        End Get
        Set(ByVal Value As Decimal)
            Discount = Value
        End Set
    End Property
    Public Property InvUserName() As String
        Get
            Return UserName
        End Get
        Set(ByVal Value As String)
            UserName = Value
        End Set
    End Property
    Public Property InvStation() As String
        Get
            Return Station
        End Get
        Set(ByVal Value As String)
            Station = Value
        End Set
    End Property
    Public Property InvSRead() As Boolean
        Get
            Return SRead
        End Get
        Set(ByVal Value As Boolean)
            SRead = Value
        End Set
    End Property
    Public Property InvOrderDate() As String
        Get
            Return OrderDate
        End Get
        Set(ByVal Value As String)
            OrderDate = Value
        End Set
    End Property
    Public Property InvDelivery() As Decimal
        Get
            Return Delivery
        End Get
        Set(ByVal Value As Decimal)
            Delivery = Value
        End Set
    End Property
    Public Property InvDiscountedFor() As String
        Get
            Return DiscountedFor
        End Get
        Set(ByVal Value As String)
            DiscountedFor = Value
        End Set
    End Property
    Public Property InvBOL() As Integer
        Get
            Return BOL
        End Get
        Set(ByVal Value As Integer)
            BOL = Value
        End Set
    End Property
    Public Property invPieceCount() As Decimal
        Get
            Return pieceCount
        End Get
        Set(ByVal Value As Decimal)
            pieceCount = Value
        End Set
    End Property
    Public Property invProjectTitle() As String
        Get
            Return projtitle
        End Get
        Set(ByVal Value As String)
            projtitle = Value
        End Set
    End Property
    Public Property invShipToPhone() As String
        Get
            Return shipToPhone
        End Get
        Set(ByVal Value As String)
            shipToPhone = Value
        End Set
    End Property
    ''' <summary>
    ''' The full constructor has no argument for this value, so it stays Nothing on an invoice built
    ''' that way. Only PopulateInvoice fills it, from the DateOrig column.
    ''' </summary>
    Public Property invDateOrig() As String
        Get
            Return dateOrig
        End Get
        Set(ByVal Value As String)
            dateOrig = Value
        End Set
    End Property
    Public Property invAuth1() As String
        Get
            Return Auth1
        End Get
        Set(ByVal Value As String)
            Auth1 = Value
        End Set
    End Property
    Public Property invAuth2() As String
        Get
            Return Auth2
        End Get
        Set(ByVal Value As String)
            Auth2 = Value
        End Set
    End Property
    Public Property invOType() As String
        Get
            Return OType
        End Get
        Set(ByVal Value As String)
            OType = Value
        End Set
    End Property
    Public Property invPONo() As String
        Get
            Return PONo
        End Get
        Set(ByVal Value As String)
            PONo = Value
        End Set
    End Property
    Public Property invChng() As Decimal
        Get
            Return Chng
        End Get
        Set(ByVal Value As Decimal)
            Chng = Value
        End Set
    End Property
    Public Property InvWt() As Decimal
        Get
            Return Wt
        End Get
        Set(ByVal Value As Decimal)
            Wt = Value
        End Set
    End Property
    Public Property InvSRNo() As Integer
        Get
            Return SRNo
        End Get
        Set(ByVal Value As Integer)
            SRNo = Value
        End Set
    End Property
    Public Property InvNoPrnt() As Integer
        Get
            Return NoPrnt
        End Get
        Set(ByVal Value As Integer)
            NoPrnt = Value
        End Set
    End Property
    Public Property InvDiscountedBy() As String
        Get
            Return DiscountedBy
        End Get
        Set(ByVal Value As String)
            DiscountedBy = Value
        End Set
    End Property
    Public Property cCompany() As String
        Get
            Return company
        End Get
        Set(ByVal Value As String)
            company = Value
        End Set
    End Property
    Public Property cFirstname() As String
        Get
            Return firstname
        End Get
        Set(ByVal Value As String)
            firstname = Value
        End Set
    End Property
    Public Property cLastname() As String
        Get
            Return lastname
        End Get
        Set(ByVal Value As String)
            lastname = Value
        End Set
    End Property
    Public Property cAddress1() As String
        Get
            Return address1
        End Get
        Set(ByVal Value As String)
            address1 = Value
        End Set
    End Property
    Public Property cAddress2() As String
        Get
            Return address2
        End Get
        Set(ByVal Value As String)
            address2 = Value
        End Set
    End Property
    Public Property cCity() As String
        Get
            Return city
        End Get
        Set(ByVal Value As String)
            city = Value
        End Set
    End Property
    Public Property cProvince() As String
        Get
            Return province
        End Get
        Set(ByVal Value As String)
            province = Value
        End Set
    End Property
    Public Property cPC() As String
        Get
            Return PC
        End Get
        Set(ByVal Value As String)
            PC = Value
        End Set
    End Property
    Public Property cCountry() As String
        Get
            Return country
        End Get
        Set(ByVal Value As String)
            country = Value
        End Set
    End Property 'Customers variable properties
    Public Property invStoreID() As String
        Get
            Return storeid
        End Get
        Set(ByVal Value As String)
            storeid = Value
        End Set
    End Property
    Public Property invSaleType() As Integer
        Get
            Return SaleType
        End Get
        Set(ByVal value As Integer)
            SaleType = value
        End Set
    End Property

    Public Property invCommUser() As String
        Get
            Return CommUser
        End Get
        Set(ByVal value As String)
            CommUser = value
        End Set
    End Property

    Public Property invLayaway() As Boolean
        Get
            Return layaway
        End Get
        Set(ByVal value As Boolean)
            layaway = value
        End Set
    End Property

    Public Property invDeposit() As Decimal
        Get
            Return deposit
        End Get
        Set(ByVal value As Decimal)
            deposit = value
        End Set
    End Property

    Public Property invSubTot() As Decimal
        Get
            Return subtot
        End Get
        Set(ByVal value As Decimal)
            subtot = value
        End Set
    End Property

    Public Property invTot() As Decimal
        Get
            Return tot
        End Get
        Set(ByVal value As Decimal)
            tot = value
        End Set
    End Property

    Public Property invDAD() As Decimal
        Get
            Return dad
        End Get
        Set(ByVal value As Decimal)
            dad = value
        End Set
    End Property

    Public Property invDel() As Boolean
        Get
            Return del
        End Get
        Set(ByVal value As Boolean)
            del = value
        End Set
    End Property

    Public Property invCur() As String
        Get
            Return cur
        End Get
        Set(ByVal value As String)
            cur = value
        End Set
    End Property

    Public Property invRate() As Decimal
        Get
            Return rate
        End Get
        Set(ByVal value As Decimal)
            rate = value
        End Set
    End Property

    Public Property invEml() As String
        Get
            Return eml
        End Get
        Set(ByVal value As String)
            eml = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves every value at its type default: 0 for numbers, False for flags and Nothing for
    ''' strings. PopulateInvoice relies on this constructor and then fills the fields from a row.
    ''' </summary>
    Public Sub New(ByVal myConnString As String)
        ' GetSingleItemByInvID, GetDataSet and GetNonSyncedInvoices all depend on connString being
        ' set here. An instance made this way is enough to act as the loader.
        conn.ConnectionString = myConnString
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Each argument is copied into its property. Several parameters share a name with a field
    ''' (pieceCount, Auth1, Auth2, OType, PONo, Chng, Wt, SRNo, NoPrnt, company, storeid, autoID,
    ''' layaway, deposit, subtot, tot, dad and others). Inside this constructor the bare name means
    ''' the parameter, which is why each assignment goes through Me.
    ''' </summary>
    Public Sub New(ByVal myConnString As String, ByVal glid As Integer, ByVal invoicedate As String, ByVal custno As Integer, ByVal stComp As String, ByVal stfName As String, _
        ByVal stLName As String, ByVal sta1 As String, ByVal sta2 As String, ByVal stCity As String, ByVal stProv As String, ByVal postal As String, _
        ByVal stCountry As String, ByVal oNum As Integer, ByVal sDate As String, ByVal iFOB As String, ByVal iShipVia As String, _
        ByVal iTerms As String, ByVal t1 As String, ByVal t2 As String, ByVal a1 As Decimal, ByVal a2 As Decimal, ByVal tax1 As Decimal, ByVal tax2 As Decimal, _
        ByVal taxn1 As String, ByVal taxn2 As String, ByVal ban As String, ByVal disc As Decimal, ByVal user As String, ByVal stat As String, _
        ByVal iSRead As Boolean, ByVal Mtrans As Boolean, ByVal ordDate As String, ByVal deliv As Decimal, ByVal DiscFor As String, _
        ByVal iBOL As Integer, ByVal pieceCount As Decimal, ByVal ProjTitle As String, ByVal phone As String, ByVal Auth1 As String, _
        ByVal Auth2 As String, ByVal OType As String, ByVal PONo As String, ByVal Chng As Decimal, ByVal Wt As Decimal, ByVal SRNo As Integer, _
        ByVal NoPrnt As Integer, ByVal DiscBy As String, ByVal company As String, ByVal firstname As String, ByVal lastname As String, ByVal address1 As String, _
        ByVal address2 As String, ByVal city As String, ByVal province As String, ByVal pc As String, ByVal country As String, ByVal storeid As String, _
        ByVal autoID As Integer, ByVal sType As Integer, ByVal commUser As String, ByVal layaway As Boolean, ByVal deposit As Decimal, ByVal subtot As Decimal, _
        ByVal tot As Decimal, ByVal dad As Decimal, ByVal iDel As Boolean, ByVal iCur As String, ByVal iRate As Decimal, ByVal iEml As String, ByVal iVer As Integer, _
        ByVal iTikTagFee As Decimal)

        ' As in the short constructor, connString holds what any later load from this instance
        ' will use.
        conn.ConnectionString = myConnString
        connString = myConnString

        ' Each assignment below only stores a value, so their order has no effect. A new argument
        ' has to be added both to the parameter list and to this block, or it is silently dropped.
        Me.InvAutoID = autoID
        Me.InvLedgerID = glid
        Me.InvDate = invoicedate
        Me.CustomerNum = custno
        Me.ShipToComp = stComp
        Me.ShipToFirstN = stfName
        Me.ShipToLastN = stLName
        Me.ShipToAdd1 = sta1
        Me.ShipToAdd2 = sta2
        Me.ShipToCityGS = stCity
        Me.ShipToProvince = stProv
        Me.ShipToPostal = postal
        Me.ShipToCount = stCountry
        Me.OrderNumber = oNum
        Me.ShipDateGS = sDate
        Me.FOBGS = iFOB
        Me.ShipVIAGS = iShipVia
        ' This writes the Terms field directly instead of the InvTerms property. The effect is the
        ' same because InvTerms only stores the value.
        Me.Terms = iTerms
        Me.Tend1 = t1
        Me.Tend2 = t2
        Me.Amt1 = a1
        Me.Amt2 = a2
        Me.TaxCharge1 = tax1
        Me.TaxCharge2 = tax2
        Me.TaxName1 = taxn1
        Me.TaxName2 = taxn2
        Me.InvBanner = ban
        Me.InvDiscount = disc
        Me.InvUserName = user
        Me.InvStation = stat
        Me.InvSRead = iSRead
        Me.InvOrderDate = ordDate
        Me.InvDelivery = deliv
        Me.InvDiscountedFor = DiscFor
        Me.InvBOL = iBOL
        Me.invPieceCount = pieceCount
        Me.invProjectTitle = ProjTitle
        Me.invShipToPhone = phone
        Me.invAuth1 = Auth1
        Me.invAuth2 = Auth2
        Me.invOType = OType
        Me.invPONo = PONo
        Me.invChng = Chng
        Me.InvNoPrnt = NoPrnt
        Me.InvDiscountedBy = DiscBy
        Me.InvWt = Wt
        Me.cCompany = company
        Me.cFirstname = firstname
        Me.cLastname = lastname
        Me.cAddress1 = address1
        Me.cAddress2 = address2
        Me.cCity = city
        Me.cProvince = province
        Me.cPC = pc
        Me.cCountry = country
        Me.invStoreID = storeid
        Me.InvSRNo = SRNo
        Me.invSaleType = sType
        Me.invCommUser = commUser
        Me.invLayaway = layaway
        Me.invDeposit = deposit
        Me.invSubTot = subtot
        Me.invTot = tot
        Me.invDAD = dad
        Me.invDel = iDel
        Me.invCur = iCur
        Me.invRate = iRate
        Me.invEml = iEml
        ' Ver and TikTagFee are public fields, so these lines assign them directly rather than
        ' through a property.
        Me.Ver = iVer
        Me.TikTagFee = iTikTagFee
    End Sub

    ''' <summary>
    ''' The parameter ds hides the class field of the same name, so this method reads only the data
    ''' set passed in.
    ''' </summary>
    Private Function PopulateInvoice(ByVal ds As DataSet) As ClsInvoice
        Try
            ' A fresh invoice is built and returned, and the instance this is called on is left
            ' unchanged.
            Dim myInvoice As New ClsInvoice(connString)
            ' Integer, Decimal and Boolean columns go through nullHelper, which gets the row and
            ' the column name. String columns bypass it and call ToString on the raw value.
            Dim nullHelper As New ClsNullRowHelper
            ' One row is expected. With several rows each pass overwrites the same object, so the
            ' last row wins. With no rows the loop never runs and the invoice keeps its defaults,
            ' with InvAutoID at 0. Tables(0) must exist, or indexing it throws.
            For Each myRow In ds.Tables(0).Rows
                ' Every column named below must be in the result set. Looking up a missing column
                ' name on a DataRow throws, so renaming a column in the procedure breaks this
                ' load.
                myInvoice.InvAutoID = nullHelper.Int(myRow, "AutoID")
                myInvoice.InvLedgerID = nullHelper.Int(myRow, "LedgerID")
                ' A DBNull column turns into an empty string through ToString, not Nothing, so
                ' string properties loaded here are never Nothing for a null column. If the column
                ' arrives as a DateTime, ToString formats it with the current culture. The stored
                ' text then depends on the machine's regional settings.
                myInvoice.InvDate = myRow("InvDate").ToString
                ' Column names on this side come from the procedure's result set. CustNo and
                ' OrderNo differ from the property names CustomerNum and OrderNumber.
                myInvoice.CustomerNum = nullHelper.Int(myRow, "CustNo")
                myInvoice.ShipToComp = myRow("ShipToCompany").ToString
                myInvoice.ShipToFirstN = myRow("ShipToFirstName").ToString
                myInvoice.ShipToLastN = myRow("ShipToLastName").ToString
                myInvoice.ShipToAdd1 = myRow("ShipToA1").ToString
                myInvoice.ShipToAdd2 = myRow("ShipToA2").ToString
                myInvoice.ShipToCityGS = myRow("ShipToCity").ToString
                myInvoice.ShipToProvince = myRow("ShipToProvince").ToString
                myInvoice.ShipToPostal = myRow("ShipToPC").ToString
                myInvoice.ShipToCount = myRow("ShipToCountry").ToString
                myInvoice.OrderNumber = nullHelper.Int(myRow, "OrderNo")
                ' The column is ShippingDate, while the property is ShipDateGS and the full
                ' constructor's argument is sDate. All three must be kept in step.
                myInvoice.ShipDateGS = myRow("ShippingDate").ToString
                myInvoice.FOBGS = myRow("FOB").ToString
                myInvoice.ShipVIAGS = myRow("ShipVia").ToString
                myInvoice.InvTerms = myRow("Terms").ToString
                myInvoice.Tend1 = myRow("Tender1").ToString
                myInvoice.Tend2 = myRow("Tender2").ToString
                ' Money columns use nullHelper.Dec so they land in Decimal properties. For
                ' example, the Amount1 and Amount2 columns fill Amt1 and Amt2.
                myInvoice.Amt1 = nullHelper.Dec(myRow, "Amount1")
                myInvoice.Amt2 = nullHelper.Dec(myRow, "Amount2")
                myInvoice.TaxCharge1 = nullHelper.Dec(myRow, "Tax1Charge")
                myInvoice.TaxCharge2 = nullHelper.Dec(myRow, "Tax2Charge")
                myInvoice.TaxName1 = myRow("Tax1Name").ToString
                ' The column is looked up as "Tax2name". DataRow lookup by name falls back to a
                ' case-insensitive match, so this finds a column named Tax2Name.
                myInvoice.TaxName2 = myRow("Tax2name").ToString
                myInvoice.InvBanner = myRow("Banner").ToString
                myInvoice.InvUserName = myRow("Username").ToString
                myInvoice.InvStation = myRow("Station").ToString
                myInvoice.InvOrderDate = myRow("OrderDate").ToString
                myInvoice.InvBOL = nullHelper.Int(myRow, "BOL")
                ' Each lookup is by column name, so the order of these reads and the column order
                ' in the result set do not matter. Only the names do.
                myInvoice.InvDiscount = nullHelper.Dec(myRow, "Discount")
                myInvoice.InvDiscountedFor = myRow("DiscountedFor").ToString
                myInvoice.invProjectTitle = myRow("ProjectTitle").ToString
                myInvoice.InvDelivery = nullHelper.Dec(myRow, "Delivery")
                myInvoice.invPieceCount = nullHelper.Dec(myRow, "PieceCount")
                myInvoice.invShipToPhone = myRow("ShipToPhone").ToString
                myInvoice.invDateOrig = myRow("DateOrig").ToString
                myInvoice.invAuth1 = myRow("Auth1").ToString
                myInvoice.invAuth2 = myRow("Auth2").ToString
                ' Column and property names differ from here on. OrderType feeds invOType,
                ' CusChange feeds invChng, SReadNo feeds InvSRNo, Printed feeds InvNoPrnt, STot
                ' feeds invSubTot and GTot feeds invTot. Keep both sides in step when either is
                ' renamed.
                myInvoice.invOType = myRow("OrderType").ToString
                myInvoice.invPONo = myRow("PONo").ToString
                myInvoice.invChng = nullHelper.Dec(myRow, "CusChange")
                myInvoice.InvWt = nullHelper.Dec(myRow, "weight")
                myInvoice.InvSRNo = nullHelper.Int(myRow, "SReadNo")
                myInvoice.InvNoPrnt = nullHelper.Int(myRow, "Printed")
                myInvoice.InvDiscountedBy = myRow("DiscountedBy").ToString
                ' From here on, the unprefixed columns fill the customer block. A1 and A2 are the
                ' customer's address lines, distinct from ShipToA1 and ShipToA2 read earlier, so
                ' mixing the names would put one address into the other.
                myInvoice.cCompany = myRow("Company").ToString
                myInvoice.cFirstname = myRow("FirstName").ToString
                myInvoice.cLastname = myRow("LastName").ToString
                myInvoice.cAddress1 = myRow("A1").ToString
                myInvoice.cAddress2 = myRow("A2").ToString
                myInvoice.cCity = myRow("City").ToString
                myInvoice.cProvince = myRow("Province").ToString
                myInvoice.cPC = myRow("PC").ToString
                myInvoice.cCountry = myRow("Country").ToString
                myInvoice.invSaleType = nullHelper.Int(myRow, "SaleType")
                myInvoice.invCommUser = myRow("CommUser").ToString
                ' Layaway and Del go through nullHelper.Bool, so these two columns feed the
                ' Boolean flags invLayaway and invDel.
                myInvoice.invLayaway = nullHelper.Bool(myRow, "Layaway")
                myInvoice.invDeposit = nullHelper.Dec(myRow, "Deposit")
                myInvoice.invSubTot = nullHelper.Dec(myRow, "STot")
                myInvoice.invTot = nullHelper.Dec(myRow, "GTot")
                myInvoice.invDAD = nullHelper.Dec(myRow, "DAD")
                myInvoice.invDel = nullHelper.Bool(myRow, "Del")
                myInvoice.invCur = myRow("Cur").ToString
                myInvoice.invRate = nullHelper.Dec(myRow, "Rate")
                ' Eml is the last column read. Fields with no column in this loop keep their
                ' defaults on the returned invoice: InvSRead is False, invStoreID is Nothing, Ver
                ' and TikTagFee are 0, and EditUser and EditDate are Nothing. So invStoreID can be
                ' Nothing even though the loaded strings never are.
                myInvoice.invEml = myRow("Eml").ToString
            Next
            Return myInvoice
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns an invoice even when no row matches the id. In that case InvAutoID is 0 and the
    ''' other values are defaults, never Nothing, so callers must test the contents instead of
    ''' testing for Nothing.
    ''' </summary>
    Public Function GetSingleItemByInvID(ByVal id As Integer) As ClsInvoice
        Try
            ' GetDataSet runs first, and its result goes straight into PopulateInvoice. Only
            ' connString is taken from this instance, so any instance built with a working
            ' connection string can load any invoice.
            Return PopulateInvoice(GetDataSet(id))
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Runs usp_SelectInvoiceByID and returns the raw data set so callers can use columns the
    ''' invoice properties do not carry.
    ''' </summary>
    Public Function GetDataSet(ByVal id As Integer) As DataSet
        Try
            ' A new DataAccess is built from connString on every call, so this method keeps no
            ' connection or result between calls.
            Dim myDA As New DataLayer.DataAccess(connString)
            ' The upper bound is 0, so this array holds exactly one parameter.
            Dim [paramArray](0) As MySqlParameter
            ' The parameter name must match the stored procedure's parameter name, because
            ' stored-procedure parameters are matched by name.
            [paramArray](0) = New MySqlParameter("ID", id)
            ' With CommandType.StoredProcedure, the first argument is the procedure name, not SQL
            ' text. The columns of the set it returns must carry every name PopulateInvoice reads.
            Return myDA.GetDataSet("usp_SelectInvoiceByID", CommandType.StoredProcedure, [paramArray])
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataSet with one row per invoice, not ClsInvoice objects. PopulateInvoice keeps
    ''' only the last row, so passing this set through it would collapse the list to one invoice.
    ''' </summary>
    Public Function GetNonSyncedInvoices() As DataSet
        Try
            ' As in GetDataSet, a fresh DataAccess is built from connString on each call.
            Dim myDA As New DataLayer.DataAccess(connString)
            ' No parameters are sent with this call, so Nothing is passed in place of a parameter
            ' array.
            Return myDA.GetDataSet("usp_SelectNonSyncedInvoices", CommandType.StoredProcedure, Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
