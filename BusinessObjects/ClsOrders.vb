' Represents one order, read and written through stored procedures, and carries every field those
' procedures exchange. Insert takes another ClsOrders and its detail lines, and turns them into a
' header parameter array plus three parallel arrays of queued commands. It may also add a command
' that links a ticket to the order, then hands everything to DataAccess.PerformCommandTrans in one
' call. GetOrderByID fetches rows through GetDataSet and maps the first one with GetOrderByDR into
' a new instance built with this instance's connection string. GetOrderDetails and
' GetOrderByNumber instead reuse the instance-level connection, command, adapter and DataSet, so
' each call refills the DataSet the previous call returned.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports DataLayer


Public Class ClsOrders

    ''' <summary>
    ''' Shared by GetOrderDetails and GetOrderByNumber, which reset its type, text and parameters on
    ''' every call.
    ''' </summary>
    Dim cmd As New MySqlCommand
    ''' <summary>
    ''' Gets its connection string in the constructor and is opened and closed inside each query
    ''' method, not held open between calls.
    ''' </summary>
    Dim conn As New MySqlConnection
    Dim da As New MySqlDataAdapter
    ''' <summary>
    ''' The one DataSet returned by both GetOrderDetails and GetOrderByNumber; callers holding an
    ''' earlier result see it cleared and refilled by the next call.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Kept so DataAccess objects and the instances built by GetOrderByDR use the same database as
    ''' this instance.
    ''' </summary>
    Dim connString As String

#Region "Properties"

    'Order variables
    Dim orderNO As Integer
    ''' <summary>
    ''' Dates are held as strings; Insert converts ordDate with CType, so the text must parse as a
    ''' date under the current culture.
    ''' </summary>
    Dim orderType, orderDate As String
    Dim custNO As Integer
    Dim companyName, firstName, lastName, A1, A2, city, prov, postalCode, country, phone As String
    Dim shipDate As String
    Dim rental As Integer
    Dim discount As Decimal
    Dim username As String
    Dim station As String
    Dim deliveryFee As Decimal
    ''' <summary>
    ''' Settled is an Integer, unlike Recalled, Completed and Cancelled, which GetOrderByDR reduces
    ''' to Booleans.
    ''' </summary>
    Dim settled As Integer
    Dim recalled As Boolean
    Dim split, ticketID As Integer
    Dim ordstatus As String
    Dim completedDate As String
    Dim completed As Boolean
    Dim cancelled As Boolean
    Dim discType As Integer
    Dim tableNo, partyNo As Integer
    Dim poNo As String

    Public Property OrderNumber() As Integer
        Get
            Return orderNO
        End Get
        Set(ByVal value As Integer)
            orderNO = value
        End Set
    End Property

    Public Property ordType() As String
        Get
            Return orderType
        End Get
        Set(ByVal value As String)
            orderType = value
        End Set
    End Property

    Public Property ordDate() As String
        Get
            Return orderDate
        End Get
        Set(ByVal value As String)
            orderDate = value
        End Set
    End Property

    Public Property CustomerNum() As Integer
        Get
            Return custNO
        End Get
        Set(ByVal value As Integer)
            custNO = value
        End Set
    End Property

    Public Property Company() As String
        Get
            Return companyName
        End Get
        Set(ByVal value As String)
            companyName = value
        End Set
    End Property

    Public Property FirstN() As String
        Get
            Return firstName
        End Get
        Set(ByVal value As String)
            firstName = value
        End Set
    End Property

    Public Property LastN() As String
        Get
            Return lastName
        End Get
        Set(ByVal value As String)
            lastName = value
        End Set
    End Property

    Public Property Add1() As String
        Get
            Return A1
        End Get
        Set(ByVal value As String)
            A1 = value
        End Set
    End Property

    Public Property Add2() As String
        Get
            Return A2
        End Get
        Set(ByVal value As String)
            A2 = value
        End Set
    End Property

    Public Property orderCity() As String
        Get
            Return city
        End Get
        Set(ByVal value As String)
            city = value
        End Set
    End Property

    Public Property Province() As String
        Get
            Return prov
        End Get
        Set(ByVal value As String)
            prov = value
        End Set
    End Property

    Public Property Postal() As String
        Get
            Return postalCode
        End Get
        Set(ByVal value As String)
            postalCode = value
        End Set
    End Property

    Public Property orderCountry() As String
        Get
            Return country
        End Get
        Set(ByVal value As String)
            country = value
        End Set
    End Property

    Public Property orderPhone() As String
        Get
            Return phone
        End Get
        Set(ByVal value As String)
            phone = value
        End Set
    End Property

    Public Property orderShipDate() As String
        Get
            Return shipDate
        End Get
        Set(ByVal value As String)
            shipDate = value
        End Set
    End Property

    Public Property orderRental() As Integer
        Get
            Return rental
        End Get
        Set(ByVal value As Integer)
            rental = value
        End Set
    End Property

    Public Property orderDiscount() As Decimal
        Get
            Return discount
        End Get
        Set(ByVal value As Decimal)
            discount = value
        End Set
    End Property

    Public Property orderUserName() As String
        Get
            Return username
        End Get
        Set(ByVal value As String)
            username = value
        End Set
    End Property

    Public Property orderStation() As String
        Get
            Return station
        End Get
        Set(ByVal value As String)
            station = value
        End Set
    End Property

    Public Property ordDeliveryFee() As Decimal
        Get
            Return deliveryFee
        End Get
        Set(ByVal value As Decimal)
            deliveryFee = value
        End Set
    End Property

    Public Property orderSettled() As Integer
        Get
            Return settled
        End Get
        Set(ByVal value As Integer)
            settled = value
        End Set
    End Property

    Public Property orderRecalled() As Boolean
        Get
            Return recalled
        End Get
        Set(ByVal value As Boolean)
            recalled = value
        End Set
    End Property

    Public Property orderStatus() As String
        Get
            Return ordstatus
        End Get
        Set(ByVal value As String)
            ordstatus = value
        End Set
    End Property

    Public Property orderSplit() As Integer
        Get
            Return split
        End Get
        Set(ByVal value As Integer)
            split = value
        End Set
    End Property
    Public Property orderTicketID() As Integer
        Get
            Return ticketID
        End Get
        Set(ByVal value As Integer)
            ticketID = value
        End Set
    End Property
    Public Property orderDiscType() As Integer
        Get
            Return discType
        End Get
        Set(ByVal value As Integer)
            discType = value
        End Set
    End Property
    Public Property orderTableNo() As Integer
        Get
            Return tableNo
        End Get
        Set(ByVal value As Integer)
            tableNo = value
        End Set
    End Property
    Public Property orderPartyNo() As Integer
        Get
            Return partyNo
        End Get
        Set(ByVal value As Integer)
            partyNo = value
        End Set
    End Property
    Public Property orderPONo() As String
        Get
            Return poNo
        End Get
        Set(ByVal value As String)
            poNo = value
        End Set
    End Property
    Public Property orderCompleted() As Boolean
        Get
            Return completed
        End Get
        Set(ByVal value As Boolean)
            completed = value
        End Set
    End Property
    Public Property orderCancelled() As Boolean
        Get
            Return cancelled
        End Get
        Set(ByVal value As Boolean)
            cancelled = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the public field DateOrig in the Additional Order Fields region, so the property
    ''' and the field are the same storage.
    ''' </summary>
    Public Property orderDateOrig() As String
        Get
            Return DateOrig
        End Get
        Set(ByVal value As String)
            DateOrig = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the public field LastMod; Insert does not read it and sends the current time
    ''' instead.
    ''' </summary>
    Public Property orderLastMod() As String
        Get
            Return LastMod
        End Get
        Set(ByVal value As String)
            LastMod = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the public field Banner, which Insert sends as iBanner.
    ''' </summary>
    Public Property orderBanner() As Integer
        Get
            Return Banner
        End Get
        Set(ByVal value As Integer)
            Banner = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the public field SReadNo, which Insert sends as iSReadNo; GetOrderByDR does not
    ''' set it.
    ''' </summary>
    Public Property orderSReadNo() As Integer
        Get
            Return SReadNo
        End Get
        Set(ByVal value As Integer)
            SReadNo = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the public field ddor; GetOrderByDR sets it from the DDor column as nonzero means
    ''' True.
    ''' </summary>
    Public Property orderDDor() As Boolean
        Get
            Return ddor
        End Get
        Set(ByVal value As Boolean)
            ddor = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the public field dad, sent by Insert as iDAD.
    ''' </summary>
    Public Property orderDad() As Decimal
        Get
            Return dad
        End Get
        Set(ByVal value As Decimal)
            dad = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other order variables, declared next to its property rather than in the variable
    ''' block above.
    ''' </summary>
    Dim eml As String
    Public Property orderEml() As String
        Get
            Return eml
        End Get
        Set(ByVal value As String)
            eml = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Only stores the connection string; no connection is opened until a query method runs.
    ''' </summary>
    Public Sub New(ByVal myConnString As String)

        conn.ConnectionString = myConnString
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Writes the order passed in, not Me; Me supplies only the connection string. Any exception,
    ''' including a bad date conversion, is rethrown to the caller.
    ''' </summary>
    Public Sub Insert(ByVal order As ClsOrders, ByVal details As ClsOrderDetails())
        Try
            ' Its PerformCommandTrans runs usp_InsertOrder together with the queued command
            ' arrays built below.
            Dim myDA As New DataAccess(connString)

            ' An upper bound of 52 gives 53 parameters, indices 0 to 52, one for each header value
            ' passed to usp_InsertOrder.
            Dim arParams(52) As MySqlParameter
            arParams(0) = New MySqlParameter("iOrderNo", order.OrderNumber)
            arParams(1) = New MySqlParameter("iOrderType", order.ordType)
            ' The three DateTime parameters are created with only a type here; their values are
            ' set after the string dates are converted.
            arParams(2) = New MySqlParameter("iOrderDate", MySqlDbType.DateTime)
            arParams(3) = New MySqlParameter("iCustNo", order.CustomerNum)
            arParams(4) = New MySqlParameter("iCompany", order.Company)
            arParams(5) = New MySqlParameter("iFirstname", order.FirstN)
            arParams(6) = New MySqlParameter("iLastname", order.LastN)
            arParams(7) = New MySqlParameter("iA1", order.Add1)
            arParams(8) = New MySqlParameter("iA2", order.Add2)
            arParams(9) = New MySqlParameter("iCity", order.orderCity)
            arParams(10) = New MySqlParameter("iProvince", order.Province)
            arParams(11) = New MySqlParameter("PC", order.Postal)
            arParams(12) = New MySqlParameter("iCountry", order.orderCountry)
            arParams(13) = New MySqlParameter("iPhone", order.orderPhone)
            arParams(14) = New MySqlParameter("iShippingDate", MySqlDbType.DateTime)
            arParams(15) = New MySqlParameter("iRental", order.orderRental)
            arParams(16) = New MySqlParameter("iDiscount", order.orderDiscount)
            arParams(17) = New MySqlParameter("iUserName", order.orderUserName)
            arParams(18) = New MySqlParameter("iStation", order.orderStation)
            arParams(19) = New MySqlParameter("iDeliveryFee", order.ordDeliveryFee)
            arParams(20) = New MySqlParameter("iSettled", order.orderSettled)
            arParams(21) = New MySqlParameter("iSplit", order.orderSplit)
            arParams(22) = New MySqlParameter("iTicketID", order.orderTicketID)
            arParams(23) = New MySqlParameter("iStatus", order.orderStatus)
            arParams(24) = New MySqlParameter("iRecalled", order.orderRecalled)
            arParams(25) = New MySqlParameter("iDiscountType", order.orderDiscType)
            arParams(26) = New MySqlParameter("iTableNo", order.orderTableNo)
            arParams(27) = New MySqlParameter("iPartyNo", order.orderPartyNo)
            arParams(28) = New MySqlParameter("iPONo", order.orderPONo)
            arParams(29) = New MySqlParameter("iShipCompany", order.ShipToCompany)
            arParams(30) = New MySqlParameter("iShipFN", order.ShipToFName)
            arParams(31) = New MySqlParameter("iShipLN", order.ShipToLName)
            arParams(32) = New MySqlParameter("iShipA1", order.ShipToA1)
            arParams(33) = New MySqlParameter("iShipA2", order.ShipToA2)
            arParams(34) = New MySqlParameter("iShipCity", order.ShipToCity)
            arParams(35) = New MySqlParameter("iShipProv", order.ShipToProv)
            arParams(36) = New MySqlParameter("iShipPC", order.ShipToPC)
            arParams(37) = New MySqlParameter("iTerms", order.Terms)
            arParams(38) = New MySqlParameter("iTax1Name", order.Tax1Name)
            arParams(39) = New MySqlParameter("iTax2Name", order.Tax2Name)
            arParams(40) = New MySqlParameter("iShipVia", order.ShipVia)
            arParams(41) = New MySqlParameter("iFOB", order.FOB)
            arParams(42) = New MySqlParameter("iShipCountry", order.ShipToCountry)
            arParams(43) = New MySqlParameter("iShipInstructions", order.ShippingInstructions)
            ' DateOrig and LastMod both take the local time of this call, not the order's
            ' orderDateOrig or orderLastMod values.
            arParams(44) = New MySqlParameter("iDateOrig", Now)
            arParams(45) = New MySqlParameter("iLastMod", Now)
            arParams(46) = New MySqlParameter("iBanner", order.orderBanner)
            arParams(47) = New MySqlParameter("iSReadNo", order.orderSReadNo)
            arParams(48) = New MySqlParameter("iDDor", order.orderDDor)
            arParams(49) = New MySqlParameter("iDAD", order.orderDad)
            arParams(50) = New MySqlParameter("iEml", order.orderEml)

            arParams(51) = New MySqlParameter("iReceiveDate", MySqlDbType.DateTime)
            arParams(52) = New MySqlParameter("iReceiveUser", order.ReceiveUser)

            ' CType from String to DateTime parses with the current culture; an empty or
            ' unparseable ordDate or orderShipDate throws here, before any command is sent.
            Dim od As Date = CType(order.ordDate, DateTime)
            Dim sd As Date = CType(order.orderShipDate, DateTime)
            ' An empty or Nothing ReceiveDate (VB's = treats Nothing as "") falls back to the
            ' order date, so a fresh order gets a receive date equal to od.
            Dim rd As Date = CType(If(order.ReceiveDate = "", order.ordDate, order.ReceiveDate), DateTime)
            arParams(2).Value = od
            arParams(14).Value = sd
            arParams(51).Value = rd

            ' The arrays get one slot per detail line. For 3 details length is 2, giving indices 0
            ' to 2; for an empty array length is -1 and the arrays are empty.
            Dim length As Integer = details.Length - 1
            Dim arrayParams(length) As Array
            Dim arrayCmdText(length) As String
            Dim arrayCmdType(length) As CommandType
            ' Stays equal to i during the loop, and ends at details.Length, which is the free slot
            ' used by the ticket command below.
            Dim counter As Integer = 0


            For i = 0 To details.Length - 1
                ' A new 43-element array per line, so each queued command keeps its own parameter
                ' objects.
                Dim arParamsDetails(42) As MySqlParameter
                arParamsDetails(0) = New MySqlParameter("iOrderNo", details(i).odOrderNo)
                arParamsDetails(1) = New MySqlParameter("iQTYOrdered", details(i).odQtyOrdered)
                arParamsDetails(2) = New MySqlParameter("iQTYShipped", details(i).odQtyShipped)
                arParamsDetails(3) = New MySqlParameter("iSKU", details(i).odSku)
                arParamsDetails(4) = New MySqlParameter("iDescription", details(i).odDescription)
                arParamsDetails(5) = New MySqlParameter("iSerialNo", details(i).odSerialNo)
                arParamsDetails(6) = New MySqlParameter("iSupplierNo", details(i).odSupplierNo)
                arParamsDetails(7) = New MySqlParameter("iRental", details(i).odRental)
                arParamsDetails(8) = New MySqlParameter("iPrice", details(i).odPrice)
                arParamsDetails(9) = New MySqlParameter("iTax1", details(i).odTax1Charge)
                arParamsDetails(10) = New MySqlParameter("iTax2", details(i).odTax2Charge)
                arParamsDetails(11) = New MySqlParameter("iDiscounted", details(i).odDiscounted)
                arParamsDetails(12) = New MySqlParameter("iSoldOnPromo", details(i).odSoldOnPromo)
                arParamsDetails(13) = New MySqlParameter("iWeight", details(i).odWeight)
                arParamsDetails(14) = New MySqlParameter("iCost", details(i).odCost)
                arParamsDetails(15) = New MySqlParameter("iOnHand", details(i).odOnHand)
                arParamsDetails(16) = New MySqlParameter("iCoupon", details(i).odCoupon)
                arParamsDetails(17) = New MySqlParameter("iMembership", details(i).odMembership)
                arParamsDetails(18) = New MySqlParameter("iPriceEdit", details(i).odPriceEdit)
                arParamsDetails(19) = New MySqlParameter("iPriceMerge", details(i).odPriceMerge)
                arParamsDetails(20) = New MySqlParameter("iScanIndex", details(i).odScanIndex)
                arParamsDetails(21) = New MySqlParameter("iPrimaryItem", details(i).odPrimaryItem)
                ' Every inserted line is marked not filled, whatever the detail object holds.
                arParamsDetails(22) = New MySqlParameter("iFilled", False)
                arParamsDetails(23) = New MySqlParameter("iOrigPrice", details(i).odOrigPrice)
                arParamsDetails(24) = New MySqlParameter("iLP", details(i).odLP)
                arParamsDetails(25) = New MySqlParameter("iBatch", details(i).odBatch)
                arParamsDetails(26) = New MySqlParameter("iOnTender", details(i).odOnTender)
                arParamsDetails(27) = New MySqlParameter("iUnit", details(i).odUnit)
                arParamsDetails(28) = New MySqlParameter("iSD", details(i).odSD)
                arParamsDetails(29) = New MySqlParameter("iUnitQty", details(i).odUnitQty)
                arParamsDetails(30) = New MySqlParameter("iRate", details(i).odRate)
                arParamsDetails(31) = New MySqlParameter("iModelNo", details(i).odModelNo)
                arParamsDetails(32) = New MySqlParameter("iListPrice", details(i).odListPrice)
                arParamsDetails(33) = New MySqlParameter("iLCom", details(i).odLCom)
                arParamsDetails(34) = New MySqlParameter("iTndrType", details(i).odTndrType)
                ' QtySold is always sent as zero for a new line.
                arParamsDetails(35) = New MySqlParameter("iQtySold", 0)
                arParamsDetails(36) = New MySqlParameter("iUnitType", details(i).odUnitType)
                arParamsDetails(37) = New MySqlParameter("iTaxRate1", details(i).odTaxRate1)
                arParamsDetails(38) = New MySqlParameter("iTaxRate2", details(i).odTaxRate2)
                arParamsDetails(39) = New MySqlParameter("iDiscPercent", details(i).odDiscPercent)
                arParamsDetails(40) = New MySqlParameter("iLNo", details(i).odLNo)
                arParamsDetails(41) = New MySqlParameter("iGrouping", details(i).odGrouping)
                arParamsDetails(42) = New MySqlParameter("iMM", details(i).MM)

                ' The three arrays stay aligned by index: slot n holds the parameters, procedure
                ' name and command type of the same command.
                arrayParams(counter) = arParamsDetails
                arrayCmdText(counter) = "usp_InsertOrderDetail"
                arrayCmdType(counter) = CommandType.StoredProcedure
                counter += 1
            Next
            ' A nonzero ticket ID adds one more command, linking that ticket to this order number,
            ' after all detail inserts.
            If (order.orderTicketID <> 0) Then

                ' The old arrays are kept because ReDim without Preserve creates new empty arrays.
                Dim arOldCmdText() As String = arrayCmdText
                Dim arOldCmdType() As CommandType = arrayCmdType
                Dim arOldParams() As Array = arrayParams

                ' The new upper bound equals the old length, adding one slot. With 3 details,
                ' Length 3 becomes indices 0 to 3, and slot 3 equals counter.
                ReDim arrayCmdText(arrayCmdText.Length)
                ReDim arrayCmdType(arrayCmdType.Length)
                ReDim arrayParams(arrayParams.Length)

                ' Copies the detail commands back into the enlarged arrays at their original
                ' positions.
                For i As Integer = 0 To arOldCmdText.Length - 1
                    arrayCmdText(i) = arOldCmdText(i)
                    arrayCmdType(i) = arOldCmdType(i)
                    arrayParams(i) = arOldParams(i)
                Next

                Dim arParamsOrderTicket(1) As MySqlParameter
                arParamsOrderTicket(0) = New MySqlParameter("iTicketID", order.orderTicketID)
                arParamsOrderTicket(1) = New MySqlParameter("iOrderNo", order.OrderNumber)

                arrayCmdText(counter) = "usp_UpdateServiceTicketOrder"
                arrayCmdType(counter) = CommandType.StoredProcedure
                arrayParams(counter) = arParamsOrderTicket

            End If

            'insert order
            myDA.PerformCommandTrans("usp_InsertOrder", CommandType.StoredProcedure, arParams, arrayCmdText, arrayCmdType, arrayParams)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds one parenthesised row of single-quoted, comma-separated values for a detail line, in
    ''' the same order as the usp_InsertOrderDetail parameters. For odOrderNo 15 and odQtyOrdered 2
    ''' the text begins ('15','2',. Numbers use ToString under the current culture. Booleans become
    ''' 0 or 1 through Convert.ToInt32.
    ''' </summary>
    Private Function PrepareDetailInsert(ByVal item As ClsOrderDetails, ByVal filled As Boolean) As String
        Dim str As String = "('"
        str = str & item.odOrderNo.ToString & "','"
        str = str & item.odQtyOrdered.ToString & "','"
        str = str & item.odQtyShipped.ToString & "','"
        ' Only odSku, odUnit, odModelNo, odLCom and odTndrType are checked for Nothing and become
        ' empty; the other members have ToString called directly, so they must be set.
        str = str & If(item.odSku Is Nothing, "", item.odSku.ToString) & "','"
        str = str & item.odDescription.ToString & "','"

        ' An empty value sits in the serial-number position between description and supplier,
        ' keeping later values in their column positions.
        str = str & "','"
        str = str & item.odSupplierNo.ToString & "','"
        str = str & Convert.ToInt32(item.odRental).ToString & "','"

        str = str & item.odPrice.ToString & "','"
        str = str & item.odTax1Charge.ToString & "','"
        str = str & item.odTax2Charge.ToString & "','"
        str = str & item.odDiscounted.ToString & "','"

        str = str & Convert.ToInt32(item.odSoldOnPromo).ToString & "','"
        str = str & item.odWeight.ToString & "','"
        str = str & item.odCost.ToString & "','"
        str = str & item.odOnHand.ToString & "','"

        str = str & Convert.ToInt32(item.odCoupon).ToString & "','"
        str = str & Convert.ToInt32(item.odMembership).ToString & "','"
        str = str & item.odPriceEdit.ToString & "','"
        str = str & Convert.ToInt32(item.odPriceMerge).ToString & "','"
        str = str & item.odScanIndex.ToString & "','"
        str = str & Convert.ToInt32(item.odPrimaryItem).ToString & "','"
        ' Filled comes from the argument rather than the item, unlike Insert, which sends False.
        str = str & Convert.ToInt32(filled).ToString & "','"
        str = str & item.odOrigPrice.ToString & "','"
        str = str & item.odLP.ToString & "','"
        str = str & item.odBatch.ToString & "','"
        str = str & Convert.ToInt32(item.odOnTender).ToString & "','"
        str = str & If(item.odUnit Is Nothing, "", item.odUnit.ToString) & "','"
        str = str & Convert.ToInt32(item.odSD).ToString & "','"
        str = str & item.odUnitQty.ToString & "','"
        str = str & item.odRate.ToString & "','"
        str = str & If(item.odModelNo Is Nothing, "", item.odModelNo.ToString) & "','"
        str = str & item.odListPrice.ToString & "','"
        str = str & If(item.odLCom Is Nothing, "", item.odLCom.ToString) & "','"
        str = str & If(item.odTndrType Is Nothing, "", item.odTndrType.ToString) & "','"
        ' QtySold is written as a literal zero, matching Insert.
        str = str & "0','"
        str = str & item.odUnitType.ToString & "','"
        str = str & item.odTaxRate1.ToString & "','"
        str = str & item.odTaxRate2.ToString & "','"
        str = str & item.odDiscPercent.ToString & "','"
        str = str & item.odLNo.ToString & "','"
        str = str & Convert.ToInt32(item.odGrouping).ToString & "','"
        str = str & item.MM.ToString

        ' Closes the last quoted value and the parenthesis opened at the start.
        str = str & "')"
        Return str
    End Function

    ''' <summary>
    ''' Reads columns by name, so a row lacking any listed column makes the DataRow indexer throw,
    ''' and the exception is rethrown. Text columns use ToString, turning DBNull into an empty
    ''' string; numeric and flag columns go through ClsNullRowHelper.
    ''' </summary>
    Public Function GetOrderByDR(ByVal dr As DataRow) As ClsOrders

        Try

            ' The result is a separate instance with this instance's connection string, so it can
            ' run Insert or the query methods itself.
            Dim order = New ClsOrders(connString)
            Dim nullHelper As New ClsNullRowHelper
            order.OrderNumber = nullHelper.Int(dr, "OrderNo")
            order.ordType = dr("OrderType").ToString
            ' Dates come back as the text of the column value; Insert parses that text again with
            ' CType, so a round trip depends on the same culture.
            order.ordDate = dr("OrderDate").ToString
            order.CustomerNum = nullHelper.Int(dr, "CustNo")
            order.Company = dr("CompanyName").ToString
            order.FirstN = dr("Firstname").ToString
            order.LastN = dr("Lastname").ToString
            order.Add1 = dr("A1").ToString
            order.Add2 = dr("A2").ToString
            order.orderCity = dr("City").ToString
            order.Province = dr("Province").ToString
            order.Postal = dr("PC").ToString
            order.orderCountry = dr("Country").ToString
            order.orderShipDate = dr("ShippingDate").ToString
            order.orderDiscount = nullHelper.Dec(dr, "Discount")
            order.orderUserName = dr("Username").ToString
            order.orderStation = dr("Station").ToString
            order.orderRental = nullHelper.Int(dr, "Rental")
            order.ordDeliveryFee = nullHelper.Dec(dr, "DeliveryFee")
            order.orderSettled = nullHelper.Int(dr, "Settled")
            order.orderPhone = dr("Phone").ToString
            ' Recalled is read as a Decimal and any nonzero value counts as True.
            order.orderRecalled = nullHelper.Dec(dr, "Recalled") <> 0
            order.orderStatus = dr("OrdStatus").ToString
            order.orderTicketID = nullHelper.Int(dr, "TicketID")
            order.orderDiscType = nullHelper.Int(dr, "DiscountType")
            order.orderTableNo = nullHelper.Int(dr, "Tbl")
            order.orderPartyNo = nullHelper.Int(dr, "Party")
            order.orderPONo = dr("PONo").ToString

            order.ShipToCompany = dr("ShipToCompany").ToString
            order.ShipToFName = dr("ShipToFirstname").ToString
            order.ShipToLName = dr("ShipToLastname").ToString
            order.ShipToA1 = dr("ShipToA1").ToString
            order.ShipToA2 = dr("ShipToA2").ToString
            order.ShipToCity = dr("ShipToCity").ToString
            order.ShipToProv = dr("ShipToProvince").ToString
            order.ShipToPC = dr("ShipToPC").ToString
            order.ShipToCountry = dr("ShipToCountry").ToString
            order.Terms = dr("Terms").ToString
            order.FOB = dr("FOB").ToString
            order.Tax1Name = dr("Tax1Name").ToString
            order.Tax2Name = dr("Tax2Name").ToString
            order.ShipVia = dr("ShipVia").ToString
            order.ShippingInstructions = dr("ShippingInstructions").ToString
            order.orderCompleted = nullHelper.Bool(dr, "Completed")
            order.RecalledBy = dr("RecalledBy").ToString
            order.OriginalUser = dr("OriginalUser").ToString
            ' Cancelled uses the same nonzero-means-True rule as Recalled.
            order.orderCancelled = nullHelper.Dec(dr, "Cancelled") <> 0
            order.orderDateOrig = dr("DateOrig").ToString
            order.orderLastMod = dr("LastMod").ToString

            order.orderBanner = nullHelper.Int(dr, "Banner")
            order.orderDDor = nullHelper.Int(dr, "DDor") <> 0
            order.orderDad = nullHelper.Dec(dr, "DAD")

            order.orderEml = dr("Eml").ToString
            ' A DBNull ReceiveDate becomes an empty string, which makes Insert substitute the
            ' order date.
            order.ReceiveDate = dr("ReceiveDate").ToString
            order.ReceiveUser = dr("ReceiveUser").ToString
            Return order
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the order built from the first row, or Nothing when there is none; extra rows are
    ''' ignored. An id of 0 takes GetDataSet's select-all branch, so GetOrderByID(0) returns the
    ''' first row of usp_SelectAllOrders.
    ''' </summary>
    Public Function GetOrderByID(ByVal id As Integer) As ClsOrders
        Try
            For Each dr As DataRow In GetDataSet(id).Tables(0).Rows
                Return GetOrderByDR(dr)
            Next
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Database Transactions"

    ''' <summary>
    ''' The default id of 0 selects all orders; any other value is passed as the ID parameter of
    ''' usp_SelectOrderByNumber. Each call builds a new DataAccess from connString.
    ''' </summary>
    Public Function GetDataSet(Optional ByVal id As Integer = 0) As DataSet
        Try
            Dim myDA As New DataAccess(connString)
            If id = 0 Then
                Return myDA.GetDataSet("usp_SelectAllOrders", CommandType.StoredProcedure, Nothing)
            Else
                Dim arParams(0) As MySqlParameter
                arParams(0) = New MySqlParameter("ID", id)
                Return myDA.GetDataSet("usp_SelectOrderByNumber", CommandType.StoredProcedure, arParams)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the detail rows of one order by filling the shared ds, so the result is the same
    ''' object GetOrderByNumber returns.
    ''' </summary>
    Public Function GetOrderDetails(ByVal id As Integer) As DataSet
        Try
            ' Closing first makes sure the shared connection is closed before it is opened again
            ' for this query.
            conn.Close()
            conn.Open()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_SelectOrderDetailsByOrderID"
            cmd.Parameters.Clear()
            ' This procedure takes its parameter as lower-case id, while usp_SelectOrderByNumber
            ' is called with ID.
            cmd.Parameters.Add("id", MySqlDbType.Int32).Value = id
            cmd.Connection = conn
            da.SelectCommand = cmd
            ' Fills the instance-level ds, the same DataSet object that GetOrderByNumber fills and
            ' returns, so its rows from an earlier call are removed first.
            ds.Clear()
            da.Fill(ds)
            conn.Close()
            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Takes the order number as a String and stores it in a parameter declared Int32; the
    ''' connector is left to convert the text.
    ''' </summary>
    Public Function GetOrderByNumber(ByVal id As String) As DataSet
        Try
            conn.Close()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_SelectOrderByNumber"
            conn.Open()
            cmd.Connection = conn
            cmd.Parameters.Clear()
            cmd.Parameters.Add("ID", MySqlDbType.Int32).Value = id
            ' Clears the shared ds, so a DataSet returned earlier by this method or
            ' GetOrderDetails loses its rows here.
            ds.Clear()
            da.SelectCommand = cmd
            da.Fill(ds)
            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Takes no parameters; each call builds a new DataAccess and returns that procedure's DataSet.
    ''' </summary>
    Public Function GetNonSyncedOrders() As DataSet
        Try
            Dim myDA As New DataAccess(connString)
            Return myDA.GetDataSet("usp_SelectNonSyncedOrders", CommandType.StoredProcedure, Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Additional Order Fields"

    ''' <summary>
    ''' Public fields without properties: GetOrderByDR writes them from the row, and Insert reads
    ''' them into the iShip parameters.
    ''' </summary>
    Public ShipToCompany, ShipToFName, ShipToLName, ShipToA1, ShipToA2, ShipToCity, ShipToProv, ShipToPC, ShipToCountry As String
    Public Terms As String
    Public Tax1Name, Tax2Name As String
    Public FOB As String
    Public ShipVia As String
    Public ShippingInstructions As String
    ''' <summary>
    ''' Filled by GetOrderByDR; Insert does not send them.
    ''' </summary>
    Public RecalledBy, OriginalUser As String
    ''' <summary>
    ''' Storage behind orderDateOrig and orderLastMod; GetOrderByDR fills them, but Insert sends the
    ''' current time for both.
    ''' </summary>
    Public DateOrig, LastMod As String
    Public Banner As Integer
    Public SReadNo As Integer

    ''' <summary>
    ''' Storage behind orderDDor and orderDad, sent by Insert as iDDor and iDAD.
    ''' </summary>
    Public ddor As Boolean
    Public dad As Decimal

    ''' <summary>
    ''' Starts as Nothing; no method in this class reads or writes it.
    ''' </summary>
    Public FirstShipped As String = Nothing
    ''' <summary>
    ''' An empty ReceiveDate makes Insert send the order date as iReceiveDate; ReceiveUser is sent
    ''' unchanged.
    ''' </summary>
    Public ReceiveDate, ReceiveUser As String
    Public UploadDate As String
#End Region

End Class
