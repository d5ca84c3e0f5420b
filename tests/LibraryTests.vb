Imports System.Reflection
Imports BusinessObjects

Public Class SysDefaultsTests
    ''' <summary>
    ''' Saves a distinct value in every argument of Update and reads them back.
    ''' </summary>
    <Fact>
    Public Sub UpdateThenGetSingleItemReadsEverySettingBack()
        ' Franchise is set here, before Update, and checked on the loaded item at the end.
        Dim loader As New ClsSysDefaults(ConnString) With {.Franchise = True}
        ' Update is reached by reflection so the test covers every parameter, however many there
        ' are.
        Dim update = GetType(ClsSysDefaults).GetMethod("Update")
        Dim given As New Dictionary(Of String, Object)
        For Each p In update.GetParameters()
            Dim i = p.Position
            ' Each value depends on the parameter's position so most are distinct: a Boolean at
            ' position 0 gives True, an Integer at 3 gives 4, a Decimal at 5 gives 5.25, and any
            ' other type gets two hex digits, such as "0A" at position 10.
            given(p.Name) = If(p.ParameterType Is GetType(Boolean), CObj(i Mod 2 = 0), If(p.ParameterType Is GetType(Integer), CObj(i + 1),
                            If(p.ParameterType Is GetType(Decimal), CObj(i + 0.25D), i.ToString("X2"))))
        Next
        ' Passes the values in the order they were added, which is the parameter order.
        update.Invoke(loader, given.Values.ToArray())
        Dim saved = loader.GetSingleItem()

        Dim values As New List(Of String)
        ' Gathers every property and field of the loaded item as text, public or not, so a value
        ' can be found without knowing which member holds it.
        For Each m As MemberInfo In GetType(ClsSysDefaults).GetMembers(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
            If TypeOf m Is PropertyInfo Then values.Add(Convert.ToString(DirectCast(m, PropertyInfo).GetValue(saved)))
            If TypeOf m Is FieldInfo Then values.Add(Convert.ToString(DirectCast(m, FieldInfo).GetValue(saved)))
        Next
        ' Booleans are skipped because True and False recur across many members and would match by
        ' chance.
        For Each value In given.Values.Where(Function(v) Not TypeOf v Is Boolean)
            Assert.Contains(CStr(value), values)
        Next
        ' Contains alone does not tie a value to its member, so these parameter:property pairs are
        ' checked one to one.
        For Each pair In {"mailingAddressForCharge:sdMailingAddressForCharge", "customerProv:sdCustomerProv", "acceptChkDefaults:sdAcceptChkDefaults",
                          "financeCharges:sdFinanceCharges", "timer:sdTCTimer", "gOverrideValue:sdARGraceOverrideValue", "defwh:sdDefWH",
                          "shortname:sdShortName", "showbreak:sdShowBreak", "showlunch:sdShowLunch", "igm1:sdGM1", "rmddays:sdRmdDays",
                          "imaxdis:sdMaxDis", "imaxdislevel:sdMaxDisLevel", "ifbsnapin:sdFBSnapIn", "iRTCTC:sdRTCTC"}
            Dim names = pair.Split(":"c)
            ' Reads the property by name through late binding and compares both sides as text.
            Assert.Equal(CStr(given(names(0))), CStr(CallByName(saved, names(1), CallType.Get)))
        Next
        Assert.True(saved.Franchise)
        ' After Update the table must still hold one row.
        Assert.Equal(1, loader.GetDataSet().Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub PromoGroupRoundTrip()
        Dim sd As New ClsSysDefaults(ConnString)
        ' Positional values: 11, 12 and 13 are the timer, label and logo intervals, 4 the digit
        ' count and 15 the swipe interval, as the asserts below pair them.
        sd.UpdatePromo("Ready", "Closed", "Done", 11, 12, 13, True, 4, "C:\promo", "Zoom", True, False, 15, True, False, "Deals", True)
        Dim promo = sd.GetSingleItemPromo()
        Assert.Equal({"Ready", "Closed", "Done", "C:\promo", "Zoom", "Deals"},
                     {promo.sdpromoswipewelcometextready, promo.sdpromoswipewelcometextclosed, promo.sdpromoswipetextcomplete, promo.sdPath, promo.sdSizeMode, promo.sdPromoListLbl})
        Assert.Equal({11, 12, 13, 4, 15}, {promo.sdTimerinterval, promo.sdLabelinterval, promo.sdLogointerval, promo.sdPDigits, promo.sdswipeinterval})
        Assert.Equal({True, True, False, True, False, True}, {promo.sdPDChk, promo.sdMask, promo.sdSingleswipe, promo.sdshowwinviaswipe, promo.sdPromoListVisible, promo.sdPromoLink})
        ' The narrower getters must read the same saved texts as GetSingleItemPromo.
        Assert.Equal("Ready", sd.GetSwipeWelcomeReady().sdpromoswipewelcometextready)
        Assert.Equal("Closed", sd.GetSwipeWelcomeClosed().sdpromoswipewelcometextclosed)
        Assert.Equal("Done", sd.GetSwipeSuccess().sdpromoswipetextcomplete)
    End Sub

    <Fact>
    Public Sub SingleSettingsRoundTrip()
        Dim sd As New ClsSysDefaults(ConnString)
        sd.UpdateFiltered("D:\pics", "Stretch")
        Assert.Equal({"D:\pics", "Stretch"}, {sd.GetSingleItemFiltered().sdPath, sd.GetSingleItemFiltered().sdSizeMode})
        ' True comes before False, so a value left from the first pass cannot satisfy the second.
        For Each flag In {True, False}
            sd.UpdateUOMDis(flag)
            Assert.Equal(flag, sd.GetSingleItemUOMDis().UomDis)
            sd.UpdateEmlPkg(flag)
            Assert.Equal(flag, sd.GetEmlPkg().sdEmlPkg)
        Next
        sd.UpdateRTUP("rtup-7")
        Assert.Equal("rtup-7", sd.GetSingleItemRTUP().rtup)
        ' TikTag is written with raw SQL on every row, so GetTikTag is tested only for reading.
        Sql("UPDATE sysdefaults SET TikTag = @p0", "tag-3")
        Assert.Equal("tag-3", sd.GetTikTag().TikTag)
    End Sub
End Class

Public Class InvoiceTests
    <Fact>
    Public Sub InvoiceWithItsCustomerAndLinesById()
        ' Emptying all three tables keeps invoice 9 and customer 41 unique.
        Sql("DELETE FROM invoices")
        Sql("DELETE FROM invoicedetails")
        Sql("DELETE FROM customers")
        Sql("INSERT INTO customers (CustNo, Company, FirstName, City) VALUES (@p0, @p1, @p2, @p3)", 41, "Acme", "Ann", "Halifax")
        Sql("INSERT INTO invoices (AutoID, CustNo, ShipToCity, Tax2Name, CusChange, GTot, Layaway, Discount) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
            9, 41, "Truro", "PST", 1.5D, 99.95D, True, 2.5D)
        ' Three detail rows: SKUs A and B for invoice 9, and A again for invoice 10, which
        ' GetDataSet(9) must leave out.
        Sql("INSERT INTO invoicedetails (InvoiceNo, SKU) VALUES (@p0, @p1), (@p0, @p2), (@p3, @p1)", 9, "A", "B", 10)

        ' Company, first name and city come only from the customers row, so the invoice must be
        ' joined to its customer by CustNo 41.
        Dim invoice = New ClsInvoice(ConnString).GetSingleItemByInvID(9)
        Assert.Equal({9, 41}, {invoice.InvAutoID, invoice.CustomerNum})
        Assert.Equal({"Acme", "Ann", "Halifax", "Truro", "PST"}, {invoice.cCompany, invoice.cFirstname, invoice.cCity, invoice.ShipToCityGS, invoice.TaxName2})
        Assert.Equal({1.5D, 99.95D, 2.5D}, {invoice.invChng, invoice.invTot, invoice.InvDiscount})
        Assert.True(invoice.invLayaway)
        ' Equal on sequences also checks order, A before B.
        Assert.Equal({"A", "B"}, New ClsInvoiceDetails(ConnString).GetDataSet(9).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("SKU")))

        ' A missing invoice yields an object with InvAutoID 0, not Nothing or an exception.
        Assert.Equal(0, New ClsInvoice(ConnString).GetSingleItemByInvID(404).InvAutoID)
    End Sub
End Class

Public Class OrderTests
    Private Shared Function Line(ByVal sku As String, ByVal qty As Decimal) As ClsOrderDetails
        Return New ClsOrderDetails(ConnString) With {.odOrderNo = 77, .odSku = sku, .odDescription = "Item " & sku, .odQtyOrdered = qty,
                                                     .odPrice = 2.5D, .odWeight = 3, .odLNo = 1, .MM = 5}
    End Function

    Private Shared Function NewOrder(ByVal shipDate As String) As ClsOrders
        ' ordDate and orderShipDate are strings; the test later reads them back as Date.
        Return New ClsOrders(ConnString) With {.OrderNumber = 77, .ordType = "Sale", .ordDate = "2026-03-05 14:30:00", .orderShipDate = shipDate,
                                               .Company = "Acme", .Postal = "B3H 1A1", .ShipToCity = "Truro", .orderTicketID = 12, .orderDiscount = 1.25D, .orderSplit = 3}
    End Function

    <Fact>
    Public Sub InsertAnOrderWithItsLinesAndTicketThenReadItBack()
        Sql("DELETE FROM orders")
        Sql("DELETE FROM orderdetails")
        Sql("DELETE FROM servicetickets")
        ' Ticket 12 must exist so Insert can stamp it with order number 77, checked below.
        Sql("INSERT INTO servicetickets (TicketID) VALUES (@p0)", 12)
        Dim orders As New ClsOrders(ConnString)
        orders.Insert(NewOrder("2026-03-09"), {Line("A", 2), Line("B", 4)})

        Dim order = orders.GetOrderByID(77)
        Assert.Equal({"Sale", "Acme", "B3H 1A1", "Truro"}, {order.ordType, order.Company, order.Postal, order.ShipToCity})
        Assert.Equal(New Date(2026, 3, 5, 14, 30, 0), CDate(order.ordDate))
        Assert.Equal(New Date(2026, 3, 9), CDate(order.orderShipDate))
        Assert.Equal({12, 77}, {order.orderTicketID, CInt(Sql("SELECT OrderNo FROM servicetickets WHERE TicketID = @p0", 12))})
        Assert.Equal(1.25D, order.orderDiscount)
        Assert.Equal(3, CInt(Sql("SELECT Split FROM orders WHERE OrderNo = @p0", 77)))
        Assert.Equal(1, orders.GetDataSet().Tables(0).Rows.Count)
        ' Each query runs twice, so a second call on the same instance must also succeed.
        Assert.Equal(1, orders.GetOrderByNumber("77").Tables(0).Rows.Count)
        Assert.Equal(1, orders.GetOrderByNumber("77").Tables(0).Rows.Count)
        ' Reads the private conn field by reflection: after the queries above the connection must
        ' be closed again.
        Dim conn = DirectCast(GetType(ClsOrders).GetField("conn", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(orders), MySql.Data.MySqlClient.MySqlConnection)
        Assert.Equal(ConnectionState.Closed, conn.State)
        Assert.Equal(2, orders.GetOrderDetails(77).Tables(0).Rows.Count)
        Assert.Equal(2, orders.GetOrderDetails(77).Tables(0).Rows.Count)

        Dim details As New ClsOrderDetails(ConnString)
        Dim ids = details.GetAllDetails(77).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("AutoID"))).ToArray()
        ' Soft-deletes the first line, which the asserts below take to be SKU A.
        Sql("UPDATE orderdetails SET Del = 1 WHERE AutoID = @p0", ids(0))
        ' GetAllDetails still counts the flagged line, while GetDataSet drops it and keeps only B.
        Assert.Equal(2, details.GetAllDetails(77).Tables(0).Rows.Count)
        Assert.Equal("B", details.GetDataSet(77).Tables(0).Rows.Cast(Of DataRow).Single()("SKU"))
        Dim saved = details.GetSingleItem(ids(1))
        Assert.Equal({"B", "Item B"}, {saved.odSku, saved.odDescription})
        Assert.Equal({4D, 2.5D}, {saved.odQtyOrdered, saved.odPrice})
        Assert.Equal({77, 3, 5}, {saved.odOrderNo, saved.odWeight, saved.MM})
        ' A missing line gives an object with odID 0.
        Assert.Equal(0, details.GetSingleItem(-1).odID)
    End Sub

    <Fact>
    Public Sub InsertWithoutAShipDateThrowsAndSavesNothing()
        Sql("DELETE FROM orders")
        Sql("DELETE FROM orderdetails")
        Dim orders As New ClsOrders(ConnString)
        ' An empty ship date makes Insert throw, and the zero counts show neither the order nor
        ' its line was kept.
        Assert.ThrowsAny(Of Exception)(Sub() orders.Insert(NewOrder(""), {Line("A", 1)}))
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM orders"))
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM orderdetails"))
        ' Unlike invoices, a missing order comes back as Nothing.
        Assert.Null(orders.GetOrderByID(404))
    End Sub
End Class

Public Class SysReadTests
    <Fact>
    Public Sub AReadingKeepsTheCentsOfItsAmounts()
        ' Single throws unless exactly one constructor takes more than one parameter.
        Dim ctor = GetType(ClsSysRead).GetConstructors().Single(Function(c) c.GetParameters().Length > 1)
        ' Every Decimal argument is 12.34, every Integer 0 and every other one an empty string.
        Dim reading = DirectCast(ctor.Invoke(ctor.GetParameters().Select(Function(p) If(p.ParameterType Is GetType(Decimal), CObj(12.34D),
                                 If(p.ParameterType Is GetType(Integer), CObj(0), CObj("")))).ToArray()), ClsSysRead)
        ' Both amounts must come back as 12.34, not rounded to whole units.
        Assert.Equal(New Decimal() {12.34D, 12.34D}, New Decimal() {reading.srTaxSales, reading.srDeferedGC})
    End Sub
End Class
