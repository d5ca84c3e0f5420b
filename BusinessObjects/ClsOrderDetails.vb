Imports DataLayer

''' <summary>
''' One order line item, plus loaders that read order detail rows through DataAccess and stored
''' procedures.
''' </summary>
Public Class ClsOrderDetails

    ''' <summary>
    ''' Created in both constructors from the same connection string, so every loader below needs an
    ''' instance built with a connection string.
    ''' </summary>
    Dim da As DataAccess
    ''' <summary>
    ''' Only GetSingleItem reads this field; the other loaders on this instance go through da
    ''' instead.
    ''' </summary>
    Dim connString As String

    ''' <summary>
    ''' Holds the row key that GetSingleItem fills from the AutoID column; inside that method the
    ''' lookup argument is a separate local that shadows this field.
    ''' </summary>
    Dim id As Integer
    ''' <summary>
    ''' Order number the line belongs to, read from the OrderNo column, with a null column giving 0.
    ''' </summary>
    Dim orderNo As Integer
    ''' <summary>
    ''' Ordered and shipped quantities are Decimal, so a value such as 1.5 is kept as is, unlike the
    ''' Integer fields such as onHand, which are rounded when loaded from a row.
    ''' </summary>
    Dim qtyordered As Decimal
    Dim qtyShipped As Decimal
    Dim sku As String
    Dim description As String
    Dim serialNo As String
    Dim supplierNo As Integer
    Dim rental As Boolean
    ''' <summary>
    ''' Price, both tax charges and the discount amount are Decimal, but when loaded from a row each
    ''' passes through Double first because drh.Dec returns Double.
    ''' </summary>
    Dim price As Decimal
    Dim tax1Charge As Decimal
    Dim tax2Charge As Decimal
    Dim discounted As Decimal
    Dim soldOnPromo As Boolean
    Dim printOrder As Integer
    ''' <summary>
    ''' Weight is whole-number here. Reading it through the null helper rounds, so 2.5 from the row
    ''' becomes 2.
    ''' </summary>
    Dim weight As Integer
    Dim cost As Decimal
    ''' <summary>
    ''' Integer stock count, so a fractional OnHand value in the row is rounded on load: 3.5 becomes
    ''' 4 and 2.5 becomes 2.
    ''' </summary>
    Dim onHand As Integer
    Dim coupon As Boolean
    Dim membership As Boolean
    Dim priceEdit As Decimal
    Dim priceMerge As Boolean
    Dim scanIndex As Integer
    Dim primaryItem As Boolean
    Dim qtyRec As Decimal
    Dim completed As Boolean
    ''' <summary>
    ''' Card number and pin are set only by the full constructor or by their properties;
    ''' GetSingleItem does not read them, so a loaded item has 0 for both.
    ''' </summary>
    Dim cardNo As Double
    Dim pin As Integer
    Dim type As String
    Dim keyed As Boolean

    Dim mbrDuration As Integer
    ''' <summary>
    ''' Decimal here, although the full constructor takes an Integer duration, so a fractional
    ''' rental duration can only be set through odRentalDuration.
    ''' </summary>
    Dim rentalDuration As Decimal
    Dim rentalLateFeeGroup As String
    Dim rentalLateFeeAmount As Decimal
    Dim origPrice As Decimal
    ''' <summary>
    ''' LP is Integer in this class, while the invoice line item keeps it as Decimal.
    ''' </summary>
    Dim lp As Integer
    ''' <summary>
    ''' Batch number, loaded from the Batch column through drh.Int, so a null column gives 0.
    ''' </summary>
    Dim batch As Integer
    Dim ontender As Boolean
    Dim unit As String
    Dim sd As Boolean
    Dim unitQty As Decimal

    Dim rate As Decimal
    Dim modelNo As String
    Dim listPrice As Decimal
    Dim lCom As String
    Dim tndrType As String
    ''' <summary>
    ''' Quantity sold is stored apart from the ordered and shipped quantities; each of the three is
    ''' filled from its own column, and none is computed from the others.
    ''' </summary>
    Dim qtySold As Decimal
    Dim unitType As Integer
    Dim del As Boolean
    ''' <summary>
    ''' eacDel is only reachable through odEACDel. Neither the constructor nor GetSingleItem sets
    ''' it.
    ''' </summary>
    Dim eacDel As Double
    ''' <summary>
    ''' The tax rates sit beside tax1Charge and tax2Charge, and nothing in the class computes a
    ''' charge from a rate or the reverse; each value is stored exactly as given.
    ''' </summary>
    Dim taxRate1 As Decimal
    Dim taxRate2 As Decimal
    Dim lNo As Integer
    ''' <summary>
    ''' Discount percentage, held next to the discounted amount with no calculation linking the two.
    ''' </summary>
    Dim discPercent As Decimal
    Dim grouping As Integer
    ''' <summary>
    ''' A public field with no property wrapper, yet handled like the other values: the full
    ''' constructor sets it and GetSingleItem reads it from the MM column.
    ''' </summary>
    Public MM As Integer

    ''' <summary>
    ''' Every od* property stores and returns its field unchanged, with no range or null checks, so
    ''' zero, negative values and Nothing are all kept as given.
    ''' </summary>
    Public Property odID() As Integer
        Get
            Return id
        End Get
        Set(ByVal Value As Integer)
            id = Value
        End Set
    End Property

    Public Property odOrderNo() As Integer
        Get
            Return orderNo
        End Get
        Set(ByVal Value As Integer)
            orderNo = Value
        End Set
    End Property

    Public Property odQtyOrdered() As Decimal
        Get
            Return qtyordered
        End Get
        Set(ByVal Value As Decimal)
            qtyordered = Value
        End Set
    End Property

    Public Property odQtyShipped() As Decimal
        Get
            Return qtyShipped
        End Get
        Set(ByVal Value As Decimal)
            qtyShipped = Value
        End Set
    End Property

    Public Property odSku() As String
        Get
            Return sku
        End Get

        Set(ByVal Value As String)
            sku = Value
        End Set
    End Property

    Public Property odDescription() As String
        Get
            Return description
        End Get
        Set(ByVal Value As String)
            description = Value
        End Set
    End Property

    Public Property odSerialNo() As String
        Get
            Return serialNo
        End Get
        Set(ByVal Value As String)
            serialNo = Value
        End Set
    End Property

    Public Property odSupplierNo() As Integer
        Get
            Return supplierNo
        End Get
        Set(ByVal Value As Integer)
            supplierNo = Value
        End Set
    End Property

    Public Property odRental() As Boolean
        Get
            Return rental
        End Get
        Set(ByVal Value As Boolean)
            rental = Value
        End Set
    End Property
    Public Property odPrice() As Decimal
        Get
            Return price
        End Get
        Set(ByVal Value As Decimal)
            price = Value
        End Set
    End Property
    Public Property odTax1Charge() As Decimal
        Get
            Return tax1Charge
        End Get
        Set(ByVal Value As Decimal)
            tax1Charge = Value
        End Set
    End Property
    Public Property odTax2Charge() As Decimal
        Get
            Return tax2Charge
        End Get
        Set(ByVal Value As Decimal)
            tax2Charge = Value
        End Set
    End Property
    Public Property odDiscounted() As Decimal
        Get
            Return discounted
        End Get
        Set(ByVal Value As Decimal)
            discounted = Value
        End Set
    End Property
    Public Property odSoldOnPromo() As Boolean
        Get
            Return soldOnPromo
        End Get
        Set(ByVal Value As Boolean)
            soldOnPromo = Value
        End Set
    End Property

    Public Property odWeight() As Integer
        Get
            Return weight
        End Get
        Set(ByVal Value As Integer)
            weight = Value
        End Set
    End Property
    Public Property odCost() As Decimal
        Get
            Return cost
        End Get
        Set(ByVal Value As Decimal)
            cost = Value
        End Set
    End Property
    Public Property odOnHand() As Integer
        Get
            Return onHand
        End Get
        Set(ByVal Value As Integer)
            onHand = Value
        End Set
    End Property
    Public Property odCoupon() As Boolean
        Get
            Return coupon
        End Get
        Set(ByVal Value As Boolean)
            coupon = Value
        End Set
    End Property
    Public Property odMembership() As Boolean
        Get
            Return membership
        End Get
        Set(ByVal Value As Boolean)
            membership = Value
        End Set
    End Property
    Public Property odPriceEdit() As Decimal
        Get
            Return priceEdit
        End Get
        Set(ByVal Value As Decimal)
            priceEdit = Value
        End Set
    End Property
    Public Property odPriceMerge() As Boolean
        Get
            Return priceMerge
        End Get
        Set(ByVal Value As Boolean)
            priceMerge = Value
        End Set
    End Property
    Public Property odScanIndex() As Integer
        Get
            Return scanIndex
        End Get
        Set(ByVal Value As Integer)
            scanIndex = Value
        End Set
    End Property
    Public Property odPrimaryItem() As Boolean
        Get
            Return primaryItem
        End Get
        Set(ByVal Value As Boolean)
            primaryItem = Value
        End Set
    End Property
    Public Property odQtyRec() As Decimal
        Get
            Return qtyRec
        End Get
        Set(ByVal Value As Decimal)
            qtyRec = Value
        End Set
    End Property
    Public Property odCompleted() As Boolean
        Get
            Return completed
        End Get
        Set(ByVal Value As Boolean)
            completed = Value
        End Set
    End Property

    Public Property odCardNo() As Double
        Get
            Return cardNo
        End Get
        Set(ByVal Value As Double)
            cardNo = Value
        End Set
    End Property
    Public Property odPin() As Integer
        Get
            Return pin
        End Get
        Set(ByVal Value As Integer)
            pin = Value
        End Set
    End Property
    Public Property odType() As String
        Get
            Return type
        End Get
        Set(ByVal Value As String)
            type = Value
        End Set
    End Property

    Public Property odKeyed() As Boolean
        Get
            Return keyed
        End Get
        Set(ByVal Value As Boolean)
            keyed = Value
        End Set
    End Property

    Public Property odMbrDuration() As Integer
        Get
            Return mbrDuration
        End Get
        Set(ByVal Value As Integer)
            mbrDuration = Value
        End Set
    End Property

    Public Property odRentalDuration() As Decimal
        Get
            Return rentalDuration
        End Get
        Set(ByVal Value As Decimal)
            rentalDuration = Value
        End Set
    End Property
    Public Property odRentalLateFeeGroup() As String
        Get
            Return rentalLateFeeGroup
        End Get
        Set(ByVal value As String)
            rentalLateFeeGroup = value
        End Set
    End Property
    Public Property odRentalLateFeeAmount() As Decimal
        Get
            Return rentalLateFeeAmount
        End Get
        Set(ByVal value As Decimal)
            rentalLateFeeAmount = value
        End Set
    End Property

    Public Property odOrigPrice() As Decimal
        Get
            Return origPrice
        End Get
        Set(ByVal value As Decimal)
            origPrice = value
        End Set
    End Property

    Public Property odLP() As Integer
        Get
            Return lp
        End Get
        Set(ByVal Value As Integer)
            lp = Value
        End Set
    End Property
    Public Property odBatch() As Integer
        Get
            Return batch
        End Get
        Set(ByVal Value As Integer)
            batch = Value
        End Set
    End Property
    Public Property odOnTender() As Boolean
        Get
            Return ontender
        End Get
        Set(ByVal Value As Boolean)
            ontender = Value
        End Set
    End Property
    Public Property odUnit() As String
        Get
            Return unit
        End Get
        Set(ByVal Value As String)
            unit = Value
        End Set
    End Property
    Public Property odSD() As Boolean
        Get
            Return sd
        End Get
        Set(ByVal Value As Boolean)
            sd = Value
        End Set
    End Property
    Public Property odUnitQty() As Decimal
        Get
            Return unitQty
        End Get
        Set(ByVal Value As Decimal)
            unitQty = Value
        End Set
    End Property
    Public Property odRate() As Decimal
        Get
            Return rate
        End Get
        Set(ByVal Value As Decimal)
            rate = Value
        End Set
    End Property
    Public Property odModelNo() As String
        Get
            Return modelNo
        End Get
        Set(ByVal Value As String)
            modelNo = Value
        End Set
    End Property
    Public Property odListPrice() As Decimal
        Get
            Return listPrice
        End Get
        Set(ByVal Value As Decimal)
            listPrice = Value
        End Set
    End Property
    Public Property odLCom() As String
        Get
            Return lCom
        End Get
        Set(ByVal Value As String)
            lCom = Value
        End Set
    End Property
    Public Property odTndrType() As String
        Get
            Return tndrType
        End Get
        Set(ByVal Value As String)
            tndrType = Value
        End Set
    End Property

    Public Property odQtySold() As Decimal
        Get
            Return qtySold
        End Get
        Set(ByVal Value As Decimal)
            qtySold = Value
        End Set
    End Property

    Public Property odUnitType() As Integer
        Get
            Return unitType
        End Get
        Set(ByVal Value As Integer)
            unitType = Value
        End Set
    End Property
    Public Property odDel() As Boolean
        Get
            Return del
        End Get
        Set(ByVal Value As Boolean)
            del = Value
        End Set
    End Property
    Public Property odEACDel() As Double
        Get
            Return eacDel
        End Get
        Set(ByVal Value As Double)
            eacDel = Value
        End Set
    End Property

    Public Property odTaxRate1() As Decimal
        Get
            Return taxRate1
        End Get
        Set(ByVal Value As Decimal)
            taxRate1 = Value
        End Set
    End Property

    Public Property odTaxRate2() As Decimal
        Get
            Return taxRate2
        End Get
        Set(ByVal Value As Decimal)
            taxRate2 = Value
        End Set
    End Property

    Public Property odLNo() As Integer
        Get
            Return lNo
        End Get
        Set(ByVal Value As Integer)
            lNo = Value
        End Set
    End Property

    Public Property odDiscPercent() As Decimal
        Get
            Return discPercent
        End Get
        Set(ByVal Value As Decimal)
            discPercent = Value
        End Set
    End Property
    Public Property odGrouping() As Integer
        Get
            Return grouping
        End Get
        Set(ByVal Value As Integer)
            grouping = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets only data access and the connection string. Every order-line value keeps its type
    ''' default.
    ''' </summary>
    Public Sub New(ByVal myConnString As String)
        ' Each instance gets its own DataAccess built from the connection string, and all four
        ' loaders below (GetSingleItem, GetDataSet, GetNonSyncedDetails and GetAllDetails) go
        ' through this one object.
        da = New DataAccess(myConnString)
        ' Kept so that GetSingleItem can hand the same connection string to the new object it
        ' returns.
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Copies every argument onto its property. rentDuration is an Integer widened into the Decimal
    ''' odRentalDuration. odCompleted, odQtyRec, odDel and odEACDel have no argument and keep their
    ''' defaults.
    ''' </summary>
    Public Sub New(ByVal myConnString As String, ByVal id As Integer, ByVal orderNo As Integer, ByVal qtyordered As Decimal, ByVal qtyShipped As Decimal, ByVal sku As String, ByVal description As String, ByVal serialNo As String, ByVal supplierNo As Integer, ByVal rental As Boolean, ByVal price As Decimal, ByVal tax1Charge As Decimal, ByVal tax2Charge As Decimal, ByVal discounted As Decimal, ByVal soldOnPromo As Boolean, ByVal weight As Integer, ByVal cost As Decimal, ByVal onHand As Integer, ByVal coupon As Boolean, ByVal membership As Boolean, ByVal priceEdit As Decimal, ByVal priceMerge As Boolean, ByVal scanIndex As Integer, ByVal primaryItem As Boolean, ByVal cardNo As Double, ByVal pin As Integer, ByVal type As String, ByVal keyed As Boolean,
        ByVal mbrDuration As Integer, ByVal rentDuration As Integer, ByVal lateFeeGroup As String, ByVal lateFeeAmount As Decimal, ByVal origPrice As Decimal, ByVal lp As Integer, ByVal batch As Integer, ByVal onTender As Boolean, ByVal unit As String, ByVal sd As Boolean, ByVal unitQty As Decimal, ByVal rate As Decimal, ByVal modNo As String, ByVal listPrice As Decimal, ByVal lCom As String, ByVal iTndrType As String, ByVal iQtySold As Decimal, ByVal iUnitType As Integer, ByVal itr1 As Decimal, ByVal itr2 As Decimal, ByVal iDiscPercent As Decimal, ByVal iLNo As Integer, ByVal iGrouping As Integer, ByVal iMM As Integer)

        ' The full constructor builds da the same way as the short one, so a fully populated line
        ' item can still run the loaders.
        da = New DataAccess(myConnString)

        connString = myConnString

        ' Each assignment goes through a setter that only stores the value, so the order of these
        ' lines has no effect on the result.
        odID = id
        odOrderNo = orderNo
        odQtyOrdered = qtyordered
        odQtyShipped = qtyShipped
        odSku = sku
        odDescription = description
        odSerialNo = serialNo
        odSupplierNo = supplierNo
        odRental = rental
        odPrice = price
        odTax1Charge = tax1Charge
        odTax2Charge = tax2Charge
        odDiscounted = discounted
        odSoldOnPromo = soldOnPromo
        odWeight = weight
        odCost = cost
        odOnHand = onHand
        odCoupon = coupon
        odMembership = membership
        odPriceEdit = priceEdit
        odPriceMerge = priceMerge
        odScanIndex = scanIndex
        odPrimaryItem = primaryItem
        odCardNo = cardNo
        odPin = pin
        odType = type
        odKeyed = keyed
        odMbrDuration = mbrDuration
        odRentalDuration = rentDuration
        odRentalLateFeeGroup = lateFeeGroup
        odRentalLateFeeAmount = lateFeeAmount
        odOrigPrice = origPrice
        odLP = lp
        odBatch = batch
        odOnTender = onTender
        odUnit = unit
        odSD = sd
        odUnitQty = unitQty
        odRate = rate
        ' The argument modNo is stored in odModelNo.
        odModelNo = modNo
        odListPrice = listPrice
        odLCom = lCom
        odTndrType = iTndrType
        odQtySold = iQtySold
        odUnitType = iUnitType
        ' itr1 and itr2 are the tax rates; the tax charges were assigned earlier from tax1Charge
        ' and tax2Charge.
        odTaxRate1 = itr1
        odTaxRate2 = itr2
        odDiscPercent = iDiscPercent
        odLNo = iLNo
        odGrouping = iGrouping
        ' MM is a public field, so it is set directly rather than through a property.
        MM = iMM

    End Sub

    ''' <summary>
    ''' Loads one order detail row by id into a new ClsOrderDetails. This instance is left
    ''' unchanged.
    ''' </summary>
    Public Function GetSingleItem(ByVal id As Integer) As ClsOrderDetails

        ' Any failure in the lookup or in a column read is caught below and thrown on to the
        ' caller, so a half-filled object is never returned.
        Try
            ' The result is a separate object built from this instance's connection string, so it
            ' can run its own loaders afterwards.
            Dim info As New ClsOrderDetails(connString)
            ' ClsNullRowHelper has no fields, so one helper can serve every column of every row.
            Dim drh As New ClsNullRowHelper
            ' Declaring parameters(0) gives a one-element array, because a VB array bound is the
            ' highest index, not the length.
            Dim parameters(0) As MySql.Data.MySqlClient.MySqlParameter
            ' "iID" must match the parameter name declared by usp_SelectOrderDetailByID, because
            ' parameters are bound by name.
            parameters(0) = New MySql.Data.MySqlClient.MySqlParameter("iID", id)

            ' Each row overwrites the same object, so with several rows the last one wins. With no
            ' rows the method still returns an object with odID 0 and default values, not Nothing.
            For Each dr As DataRow In da.GetDataSet("usp_SelectOrderDetailByID", _
            CommandType.StoredProcedure, parameters).Tables(0).Rows

                ' AutoID is read into odID. A null gives 0, the same value as the no-rows case.
                info.odID = drh.Int(dr, "AutoID")
                ' A null OrderNo gives 0, so an order number of 0 on a loaded item can mean either
                ' a null column or a stored 0.
                info.odOrderNo = drh.Int(dr, "OrderNo")
                ' drh.Dec returns Double, and assigning it to the Decimal property converts it
                ' implicitly.
                info.odQtyOrdered = drh.Dec(dr, "QtyOrdered")
                ' Like QtyOrdered, a null QtyShipped becomes 0 through drh.Dec before it lands in
                ' the Decimal property.
                info.odQtyShipped = drh.Dec(dr, "QtyShipped")
                ' ToString on a DBNull value gives an empty string, so null text columns come back
                ' as "" rather than Nothing.
                info.odSku = dr("SKU").ToString
                info.odDescription = dr("Description").ToString
                info.odSerialNo = dr("SerialNo").ToString
                ' SupplierNo, Weight, OnHand, LP, Batch, UnitType, LNo, Grouping and MM all go
                ' through drh.Int, so a null gives 0 and a fractional value is rounded to the
                ' nearest whole number, with halves going to the even number.
                info.odSupplierNo = drh.Int(dr, "SupplierNo")
                ' drh.Bool turns a null into False; otherwise CBool converts the value, so a
                ' numeric column gives True for any nonzero value, for example 2.
                info.odRental = drh.Bool(dr, "Rental")
                ' A stored 19.99 goes to Double and comes back as the Decimal 19.99, because
                ' converting a Double to Decimal keeps at most 15 significant digits; a value with
                ' more digits than that loses the extra ones.
                info.odPrice = drh.Dec(dr, "Price")
                info.odTax1Charge = drh.Dec(dr, "Tax1Charge")
                info.odTax2Charge = drh.Dec(dr, "Tax2Charge")
                info.odDiscounted = drh.Dec(dr, "Discounted")
                info.odSoldOnPromo = drh.Bool(dr, "SoldOnPromo")
                info.odWeight = drh.Int(dr, "Weight")
                info.odCost = drh.Dec(dr, "Cost")
                info.odOnHand = drh.Int(dr, "OnHand")
                ' This reader is the only place in the class that sets odCompleted from data.
                info.odCompleted = drh.Bool(dr, "Completed")
                info.odOrigPrice = drh.Dec(dr, "OrigPrice")
                ' Because odLP is Integer here, an LP column holding 1.5 loads as 2 and one
                ' holding 0.5 loads as 0.
                info.odLP = drh.Int(dr, "LP")
                info.odBatch = drh.Int(dr, "Batch")
                info.odOnTender = drh.Bool(dr, "OnTender")
                info.odUnit = dr("Unit").ToString
                info.odSD = drh.Bool(dr, "SD")
                info.odRate = drh.Dec(dr, "Rate")
                info.odModelNo = dr("ModelNo").ToString
                info.odListPrice = drh.Dec(dr, "ListPrice")
                info.odLCom = dr("LCom").ToString
                info.odTndrType = dr("TndrType").ToString
                ' QtySold has its own column, so a loaded item's sold quantity is not tied to
                ' odQtyOrdered or odQtyShipped.
                info.odQtySold = drh.Dec(dr, "QtySold")
                info.odUnitType = drh.Int(dr, "UnitType")
                ' Tax rates take the same Double-to-Decimal path as the amounts, so a rate of 0.13
                ' in the row arrives as 0.13.
                info.odTaxRate1 = drh.Dec(dr, "TaxRate1")
                info.odTaxRate2 = drh.Dec(dr, "TaxRate2")
                info.odDiscPercent = drh.Dec(dr, "DiscPercent")
                info.odLNo = drh.Int(dr, "LNo")
                info.odGrouping = drh.Int(dr, "Grouping")
                ' Coupon, membership, price edit and merge, scan index, primary item, card, pin,
                ' type, keyed, membership and rental durations, late fee fields, unit quantity,
                ' QtyRec, Del and EACDel are not read from the row. They keep their defaults.
                info.MM = drh.Int(dr, "MM")

            Next

            ' Returned whether or not any row matched. Callers can check odID for 0 to detect no
            ' match.
            Return info

        Catch myEX As Exception
            ' Rethrows to the caller. If the returned DataSet has no tables, the Tables(0) lookup
            ' above throws, and that exception also reaches the caller through here.
            Throw myEX

        End Try

    End Function

    ''' <summary>
    ''' Returns the DataSet from usp_SelectOrderDetails for the given id. Row filtering is decided
    ''' by the procedure.
    ''' </summary>
    Public Function GetDataSet(ByVal id As Integer) As DataSet
        ' Unlike GetSingleItem, this returns the raw rows, with no null handling or mapping onto
        ' properties.
        Try

            ' A new one-element array is built on every call, so parameters from an earlier call
            ' never carry over.
            Dim parameters(0) As MySql.Data.MySqlClient.MySqlParameter
            ' The parameter name iID has to match the one declared by usp_SelectOrderDetails,
            ' because the parameter is bound by name.
            parameters(0) = New MySql.Data.MySqlClient.MySqlParameter("iID", id)
            ' Whatever DataSet da returns is passed straight back, and this class keeps no
            ' reference to it.
            Return da.GetDataSet("usp_SelectOrderDetails", CommandType.StoredProcedure, parameters)

        Catch myEX As Exception
            Throw myEX

        End Try

    End Function

    ''' <summary>
    ''' Returns order detail rows that usp_SelectNonSyncedOrderDetails reports as not yet synced.
    ''' The procedure takes no parameters.
    ''' </summary>
    Public Function GetNonSyncedDetails() As DataSet

        Try

            ' Goes through this instance's da, so it works on either constructor's object; Nothing
            ' takes the place of a parameter array.
            Return da.GetDataSet("usp_SelectNonSyncedOrderDetails", CommandType.StoredProcedure, Nothing)


        Catch myEX As Exception
            Throw myEX

        End Try

    End Function


    ''' <summary>
    ''' Same call shape as GetDataSet but runs usp_SelectAllOrderDetails. The iID name must match
    ''' that procedure's parameter.
    ''' </summary>
    Public Function GetAllDetails(ByVal id As Integer) As DataSet

        Try

            ' Built the same way as in GetDataSet; the MySqlParameter type is inferred from the
            ' Integer value of id.
            Dim parameters(0) As MySql.Data.MySqlClient.MySqlParameter
            parameters(0) = New MySql.Data.MySqlClient.MySqlParameter("iID", id)
            ' Which rows come back depends entirely on usp_SelectAllOrderDetails, since no
            ' filtering is done here.
            Return da.GetDataSet("usp_SelectAllOrderDetails", CommandType.StoredProcedure, parameters)

        Catch myEX As Exception
            ' As in the other loaders, any failure from da goes to the caller, and no empty
            ' DataSet is returned in its place.
            Throw myEX

        End Try


    End Function


End Class
