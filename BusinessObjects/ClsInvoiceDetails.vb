' Holds one invoice line item as a set of values behind pass-through properties, and reads invoice
' detail rows from MySQL through stored procedures. Both constructors store the connection string
' twice: on the shared connection field and in a plain string. The full constructor also fills
' each value through the property setters. GetDataSet runs its procedure on the object's own
' reused command, connection, adapter and DataSet, so each call clears and refills the same
' DataSet object. GetNonSyncedInvoiceDetails instead hands the stored string to a separate
' data-access object, and no method here writes item values back to the database.
Imports MySql.Data.MySqlClient

Public Class ClsInvoiceDetails

    ''' <summary>
    ''' The command, connection, adapter and DataSet live as long as the object and are reused by
    ''' every GetDataSet call, so one instance should not run two queries at once; the DataSet
    ''' handed back is this same field.
    ''' </summary>
    Dim cmd As New MySqlCommand
    Dim conn As New MySqlConnection
    Dim da As New MySqlDataAdapter
    Dim ds As New DataSet
    Dim connString As String
    ''' <summary>
    ''' Backing fields for the id-prefixed properties below; nothing in this class checks or derives
    ''' them, so their meaning and units come from the callers and the database.
    ''' </summary>
    Dim invoiceNO As Integer
    Dim qtySold As Decimal
    Dim sku As String
    Dim description As String
    Dim serialNO As String
    Dim supplierNO As Integer
    Dim rental As Boolean
    Dim price As Decimal
    Dim tax1 As Decimal
    Dim tax2 As Decimal
    Dim discount As Decimal
    Dim soldOnPromo As Boolean
    Dim commodity As String
    Dim weight As Decimal
    Dim cost As Decimal
    Dim pieceCount As Decimal
    Dim usercomm As Decimal
    Dim invcomm As Decimal
    Dim qtyOrdered As Decimal
    Dim priceedit As Decimal
    Dim origprice As Decimal
    Dim cardNo As Double
    Dim pin As Integer
    Dim type As String
    Dim keyed As Boolean
    Dim mbrDuration As Integer
    Dim rentalDuration As Decimal
    Dim rentalLateFeeGroup As String
    Dim rentalLateFeeAmount As Decimal
    Dim lp As Decimal
    Dim onTender As Boolean
    Dim unit As String
    Dim sd As Boolean
    Dim unitQty As Decimal
    Dim rate As Decimal
    Dim listPrice As Decimal
    Dim lCom As String
    Dim tndrType As String
    Dim cbal As Decimal
    Dim unitType As Integer
    Dim lNo As Integer
    ''' <summary>
    ''' These four are public fields with no property wrapper; the full constructor sets
    ''' AlreadySold, SeatType and MM, while Assembled is never set here and stays False unless a
    ''' caller assigns it.
    ''' </summary>
    Public Assembled As Boolean
    Public AlreadySold As Decimal
    Public SeatType As String
    Public MM As Integer

    ''' <summary>
    ''' Each id property is a plain get/set over its field with no validation, so negative
    ''' quantities, empty strings or Nothing pass straight through.
    ''' </summary>
    Public Property idInvoiceNO() As Integer
        Get
            Return invoiceNO
        End Get
        Set(ByVal Value As Integer)
            invoiceNO = Value
        End Set
    End Property
    Public Property idQTYSold() As Decimal
        Get
            Return qtySold
        End Get
        Set(ByVal Value As Decimal)
            qtySold = Value
        End Set
    End Property
    Public Property idSKU() As String
        Get
            Return sku
        End Get
        Set(ByVal Value As String)
            sku = Value
        End Set
    End Property
    Public Property idDescription() As String
        Get
            Return description
        End Get
        Set(ByVal Value As String)
            description = Value
        End Set
    End Property
    Public Property idSerialNO() As String
        Get
            Return serialNO
        End Get
        Set(ByVal Value As String)
            serialNO = Value
        End Set
    End Property
    Public Property idSupplierNO() As Integer
        Get
            Return supplierNO
        End Get
        Set(ByVal Value As Integer)
            supplierNO = Value
        End Set
    End Property
    Public Property idRental() As Boolean
        Get
            Return rental
        End Get
        Set(ByVal Value As Boolean)
            rental = Value
        End Set
    End Property
    Public Property idPrice() As Decimal
        Get
            Return price
        End Get
        Set(ByVal Value As Decimal)
            price = Value
        End Set
    End Property
    Public Property idTax1() As Decimal
        Get
            Return tax1
        End Get
        Set(ByVal Value As Decimal)
            tax1 = Value
        End Set
    End Property
    Public Property idTax2() As Decimal
        Get
            Return tax2
        End Get
        Set(ByVal Value As Decimal)
            tax2 = Value
        End Set
    End Property
    Public Property idDiscount() As Decimal
        Get
            Return discount
        End Get
        Set(ByVal Value As Decimal)
            discount = Value
        End Set
    End Property
    Public Property idSoldOnPromo() As Boolean
        Get
            Return soldOnPromo
        End Get
        Set(ByVal Value As Boolean)
            soldOnPromo = Value
        End Set
    End Property
    Public Property idCommodity() As String
        Get
            Return commodity
        End Get
        Set(ByVal Value As String)
            commodity = Value
        End Set
    End Property
    Public Property idWeight() As Decimal
        Get
            Return weight
        End Get
        Set(ByVal Value As Decimal)
            weight = Value
        End Set
    End Property
    Public Property idCost() As Decimal
        Get
            Return cost
        End Get
        Set(ByVal Value As Decimal)
            cost = Value
        End Set
    End Property
    Public Property idPieceCount() As Decimal
        Get
            Return pieceCount
        End Get
        Set(ByVal Value As Decimal)
            pieceCount = Value
        End Set
    End Property
    Public Property idUserComm() As Decimal
        Get
            Return usercomm
        End Get
        Set(ByVal Value As Decimal)
            usercomm = Value
        End Set
    End Property
    Public Property idInvComm() As Decimal
        Get
            Return invcomm
        End Get
        Set(ByVal Value As Decimal)
            invcomm = Value
        End Set
    End Property
    Public Property idQTYOrdered() As Decimal
        Get
            Return qtyOrdered
        End Get
        Set(ByVal Value As Decimal)
            qtyOrdered = Value
        End Set
    End Property

    ''' <summary>
    ''' The full constructor takes no price-edit argument, so this stays 0 unless it is set
    ''' afterwards.
    ''' </summary>
    Public Property idPriceEdit() As Decimal
        Get
            Return priceedit
        End Get
        Set(ByVal Value As Decimal)
            priceedit = Value
        End Set
    End Property
    Public Property idOrigPrice() As Decimal
        Get
            Return origprice
        End Get
        Set(ByVal Value As Decimal)
            origprice = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as Double rather than Decimal or String, so the full constructor's argument arrives
    ''' already in that type.
    ''' </summary>
    Public Property idCardNo() As Double
        Get
            Return cardNo
        End Get
        Set(ByVal Value As Double)
            cardNo = Value
        End Set
    End Property
    Public Property idPin() As Integer
        Get
            Return pin
        End Get
        Set(ByVal Value As Integer)
            pin = Value
        End Set
    End Property
    Public Property idType() As String
        Get
            Return type
        End Get
        Set(ByVal Value As String)
            type = Value
        End Set
    End Property
    Public Property idKeyed() As Boolean
        Get
            Return keyed
        End Get
        Set(ByVal Value As Boolean)
            keyed = Value
        End Set
    End Property
    Public Property idMbrDuration() As Integer
        Get
            Return mbrDuration
        End Get
        Set(ByVal Value As Integer)
            mbrDuration = Value
        End Set
    End Property
    ''' <summary>
    ''' The full constructor passes an Integer rentDuration here, which widens to Decimal, so 3
    ''' becomes 3D; a fractional duration can only be set through this property directly.
    ''' </summary>
    Public Property idRentalDuration() As Decimal
        Get
            Return rentalDuration
        End Get
        Set(ByVal value As Decimal)
            rentalDuration = value
        End Set
    End Property
    Public Property idRentalLateFeeGroup() As String
        Get
            Return rentalLateFeeGroup
        End Get
        Set(ByVal value As String)
            rentalLateFeeGroup = value
        End Set
    End Property
    Public Property idRentalLateFeeAmount() As Decimal
        Get
            Return rentalLateFeeAmount
        End Get
        Set(ByVal value As Decimal)
            rentalLateFeeAmount = value
        End Set
    End Property
    Public Property idLP() As Decimal
        Get
            Return lp
        End Get
        Set(ByVal Value As Decimal)
            lp = Value
        End Set
    End Property
    Public Property idOnTender() As Boolean
        Get
            Return onTender
        End Get
        Set(ByVal Value As Boolean)
            onTender = Value
        End Set
    End Property
    Public Property idUnit() As String
        Get
            Return unit
        End Get
        Set(ByVal Value As String)
            unit = Value
        End Set
    End Property
    Public Property idSD() As Boolean
        Get
            Return sd
        End Get
        Set(ByVal Value As Boolean)
            sd = Value
        End Set
    End Property
    Public Property idUnitQty() As Decimal
        Get
            Return unitQty
        End Get
        Set(ByVal Value As Decimal)
            unitQty = Value
        End Set
    End Property
    Public Property idRate() As Decimal
        Get
            Return rate
        End Get
        Set(ByVal Value As Decimal)
            rate = Value
        End Set
    End Property
    Public Property idListPrice() As Decimal
        Get
            Return listPrice
        End Get
        Set(ByVal Value As Decimal)
            listPrice = Value
        End Set
    End Property
    Public Property idLCom() As String
        Get
            Return lCom
        End Get
        Set(ByVal Value As String)
            lCom = Value
        End Set
    End Property
    Public Property idTndrType() As String
        Get
            Return tndrType
        End Get
        Set(ByVal Value As String)
            tndrType = Value
        End Set
    End Property
    ''' <summary>
    ''' Like idPriceEdit, this is not set by the full constructor, so it starts at 0.
    ''' </summary>
    Public Property idCBal() As Decimal
        Get
            Return cbal
        End Get
        Set(ByVal Value As Decimal)
            cbal = Value
        End Set
    End Property

    Public Property idUnitType() As Integer
        Get
            Return unitType
        End Get
        Set(ByVal Value As Integer)
            unitType = Value
        End Set
    End Property

    Public Property idLNo() As Integer
        Get
            Return lNo
        End Get
        Set(ByVal Value As Integer)
            lNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Minimal constructor for querying: only the connection string is stored, and every item value
    ''' stays at its type default (0, False or Nothing).
    ''' </summary>
    Public Sub New(ByVal myConnString As String)
        ' The shared connection needs the string for GetDataSet. connString is kept separately
        ' because GetNonSyncedInvoiceDetails builds its own data-access object from it.
        conn.ConnectionString = myConnString
        connString = myConnString

    End Sub
    ''' <summary>
    ''' Full constructor that copies each argument through its property setter, so any logic later
    ''' added to a setter also runs here; argument order must match exactly, because many
    ''' neighbouring parameters share a type and a swap would still compile.
    ''' </summary>
    Public Sub New(ByVal myConnString As String, ByVal invoiceNO As Integer, ByVal qtySold As Decimal, ByVal sku As String, ByVal description As String, ByVal serialNO As String, ByVal supplierNO As Integer, ByVal rental As Boolean, ByVal price As Decimal, ByVal tax1 As Decimal, ByVal tax2 As Decimal, ByVal discount As Decimal, ByVal soldOnPromo As Boolean, ByVal commodity As String, ByVal weight As Decimal, ByVal cost As Decimal, ByVal pieceCount As Decimal, ByVal usercomm As Decimal, ByVal invcomm As Decimal, ByVal qtyOrdered As Decimal, ByVal origprice As Decimal, ByVal cardNo As Double, ByVal pin As Integer, ByVal type As String, ByVal keyed As Boolean, ByVal mbrDuration As Integer, ByVal rentDuration As Integer, ByVal lateFeeGroup As String, ByVal lateFeeAmount As Decimal, ByVal lp As Decimal, ByVal onTender As Boolean, ByVal unit As String, ByVal sd As Boolean, ByVal unitQty As Decimal, ByVal rate As Decimal, ByVal listPrice As Decimal, ByVal lCom As String, ByVal tndrType As String, ByVal iUnitType As Integer, ByVal iLNo As Integer, ByVal iAlreadySold As Decimal, ByVal iSeatType As String, ByVal iMM As Integer)

        conn.ConnectionString = myConnString
        connString = myConnString

        Me.idInvoiceNO = invoiceNO
        Me.idQTYSold = qtySold
        Me.idSKU = sku
        Me.idDescription = description
        Me.idSerialNO = serialNO
        Me.idSupplierNO = supplierNO
        Me.idRental = rental
        Me.idPrice = price
        Me.idTax1 = tax1
        Me.idTax2 = tax2
        Me.idDiscount = discount
        Me.idSoldOnPromo = soldOnPromo
        Me.idCommodity = commodity
        Me.idWeight = weight
        Me.idCost = cost
        Me.idPieceCount = pieceCount
        Me.idUserComm = usercomm
        Me.idInvComm = invcomm
        Me.idQTYOrdered = qtyOrdered
        Me.idOrigPrice = origprice
        Me.idCardNo = cardNo
        Me.idPin = pin
        Me.idType = type
        Me.idKeyed = keyed
        Me.idMbrDuration = mbrDuration
        Me.idRentalDuration = rentDuration
        Me.idRentalLateFeeGroup = lateFeeGroup
        Me.idRentalLateFeeAmount = lateFeeAmount
        Me.idLP = lp
        Me.idOnTender = onTender
        Me.idUnit = unit
        Me.idSD = sd
        Me.idUnitQty = unitQty
        Me.idRate = rate
        Me.idListPrice = listPrice
        Me.idLCom = lCom
        Me.idTndrType = tndrType
        Me.idUnitType = iUnitType
        Me.idLNo = iLNo
        Me.AlreadySold = iAlreadySold
        Me.SeatType = iSeatType
        Me.MM = iMM

    End Sub


    ''' <summary>
    ''' Returns the rows that usp_SelectInvoiceDetails yields for the given id, filled into the
    ''' shared DataSet; any DataSet reference obtained earlier from this object is the same object
    ''' and sees the new contents.
    ''' </summary>
    Public Function GetDataSet(ByVal id As Integer) As DataSet

        Try
            conn.Open()
            ' Clear empties the rows of the shared DataSet so a second call does not append to the
            ' first call's results; tables created by an earlier Fill stay in place.
            ds.Clear()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_SelectInvoiceDetails"
            ' The command object is reused, so old parameters must be removed or a second call
            ' would add a duplicate "id" parameter.
            cmd.Parameters.Clear()
            ' The parameter name has to match the stored procedure's own parameter name, because
            ' the MySQL connector binds procedure arguments by name.
            cmd.Parameters.Add("id", MySqlDbType.Int32).Value = id
            cmd.Connection = conn
            da.SelectCommand = cmd
            ' The connection is already open from above when Fill runs. It is closed here on
            ' success and again in Finally, which is harmless because closing a closed connection
            ' does nothing.
            da.Fill(ds)
            conn.Close()
            Return ds


        Catch myEx As Exception
            Throw myEx

        Finally
            ' Releases the shared connection even when Open or Fill throws, so the next call can
            ' open it again.
            conn.Close()

        End Try


    End Function

    ''' <summary>
    ''' Loads the rows returned by usp_SelectNonSyncedInvoiceDetails, passing Nothing as its
    ''' parameters, through a new DataLayer.DataAccess built from the stored connection string.
    ''' </summary>
    Public Function GetNonSyncedInvoiceDetails() As DataSet
        Try

            ' The adapter field and the shared connection are not used on this path.
            Dim myDA As New DataLayer.DataAccess(connString)

            Return myDA.GetDataSet("usp_SelectNonSyncedInvoiceDetails", CommandType.StoredProcedure, Nothing)

        Catch myEX As Exception
            Throw myEX

        End Try


    End Function


End Class
