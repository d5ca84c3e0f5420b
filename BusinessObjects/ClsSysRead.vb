Imports MySql.Data.MySqlClient

Imports DataLayer

''' <summary>
''' Holds one register shift reading as plain get/set properties. No setter validates or clamps, so
''' zero, negative and Nothing values are stored as given. The only database work is
''' GetNonSyncedSReads, which returns rows and does not fill this object's properties.
''' </summary>
Public Class ClsSysRead
    ''' <summary>
    ''' Both constructors give this the same string as connString. GetNonSyncedSReads does not go
    ''' through this connection; it builds a DataAccess from connString. Changing only
    ''' conn.ConnectionString would therefore not change where that query runs.
    ''' </summary>
    Private conn As New MySqlConnection
    Private cmd As New MySqlCommand
    Private ds As New DataSet
    Private da As New MySqlDataAdapter
    Private dac As DataLayer.DataAccess
    ''' <summary>
    ''' This is the only connection state GetNonSyncedSReads reads, so every constructor must set
    ''' it.
    ''' </summary>
    Private connString As String
    ''' <summary>
    ''' Backing field for srID, the only identifier this class holds. GetNonSyncedSReads does not
    ''' pass it along, so it has no effect on which rows that query returns.
    ''' </summary>
    Private id As Integer
    Private station As String
    Private userIn As String
    Private fullnameIn As String
    Private userOut As String
    Private fullnameOut As String
    ''' <summary>
    ''' Shift start and end are kept as strings, so this class never parses, compares or orders
    ''' them. A dateOut that falls before dateIn is stored exactly as given.
    ''' </summary>
    Private dateIn As String
    Private dateOut As String
    ''' <summary>
    ''' Named float but typed Decimal, so money values keep exact decimal fractions. For example,
    ''' 0.1 plus 0.2 is exactly 0.3 here, with none of the binary floating-point drift a Double
    ''' would show.
    ''' </summary>
    Private float As Decimal
    Private cash As Decimal
    Private payouts As Decimal
    Private check As Decimal
    Private debit As Decimal
    Private visa As Decimal
    Private mastercard As Decimal
    Private amex As Decimal
    Private other As Decimal
    ''' <summary>
    ''' Stored as given. It is not computed from float, cash, payouts or any other field, so
    ''' updating those later leaves endDrawer as it was.
    ''' </summary>
    Private endDrawer As Decimal
    ''' <summary>
    ''' Taxable sales, non-taxable sales, tax1 and tax2 are four separate fields. No combined sales
    ''' total or computed tax is stored, so a caller needing a grand total must add the parts
    ''' itself.
    ''' </summary>
    Private taxSales As Decimal
    Private nonTaxSales As Decimal
    Private tax1 As Decimal
    Private tax2 As Decimal
    Private deferedGC As Decimal
    Private creditSales As Decimal
    Private creditRefunds As Decimal
    Private customerPayouts As Decimal
    Private layaway As Decimal
    Private layawayPayments As Decimal
    Private layawayRefunds As Decimal
    Private coupons As Decimal
    Private gcSold As Decimal
    Private gcRedeemed As Decimal
    Private donations As Decimal
    Private donationsr As Decimal
    ''' <summary>
    ''' An average stored as a plain value, not derived. Changing Invoices or the sales fields
    ''' afterwards does not recalculate it.
    ''' </summary>
    Private avgSale As Decimal
    Private invCost As Decimal
    Private charge As Decimal
    Private rentlatefees As Decimal

    ''' <summary>
    ''' The counts from here down are stored as whole numbers. Several of them are exposed through
    ''' Decimal properties and converted when set.
    ''' </summary>
    Private Invoices As Integer
    Private rentals As Integer
    Private rentalReturns As Integer
    Private lateReturns As Integer
    Private layawaysStarted As Integer
    Private layawaysCanceled As Integer
    Private layawaysCompleted As Integer
    Private couponsRedeemed As Integer
    Private noGCSold As Integer
    Private noGCRedeemed As Integer
    Private donCnt As Integer
    Private nsp As Integer
    Private nhc As Integer
    ''' <summary>
    ''' The comment at Invoices says the fields from there down are whole numbers. This field is
    ''' Decimal, though, as are the actual tender fields below and several amounts in the next
    ''' group.
    ''' </summary>
    Private actualcoin As Decimal
    ''' <summary>
    ''' The bill counts from here to hundred are never multiplied by anything in this class. No
    ''' counted cash total is derived from them.
    ''' </summary>
    Private one As Integer
    Private two As Integer
    Private five As Integer
    Private ten As Integer
    Private twenty As Integer
    Private fifty As Integer
    Private hundred As Integer
    Private actualCheck As Decimal
    Private actualDebit As Decimal
    Private actualVisa As Decimal
    Private actualMastercard As Decimal
    Private actualAmex As Decimal
    Private actualOther As Decimal
    Private actualPayouts As Decimal
    ''' <summary>
    ''' Integer rather than Boolean, so any whole number can be stored. Nothing here limits it to 0
    ''' or 1.
    ''' </summary>
    Private completed As Integer
    Private nickels As Integer
    Private dimes As Integer
    Private quarters As Integer

    ''' <summary>
    ''' In this group, Integer counts and Decimal amounts are set independently and none is derived
    ''' from another. A count of 0 can sit beside a nonzero amount, or the reverse, without any
    ''' error.
    ''' </summary>
    Private drawrrefcnt As Integer
    Private credrefcnt As Integer
    Private drawrref As Decimal
    Private credpmts As Decimal
    Private cuschange As Decimal
    Private cuschangenc As Decimal
    Private ir As Decimal
    Private noir As Integer
    Private tx1hc As Decimal
    Private tx2hc As Decimal
    Private nontxhc As Decimal
    Private txblhc As Decimal
    Private txpay As Decimal
    Private dad As Decimal
    Private dadno As Integer
    Private dadhc As Decimal
    ''' <summary>
    ''' dept, deptamt and deptcnt each hold a single value, not a list. The long constructor has no
    ''' parameters for them, so department figures can only be assigned through their properties
    ''' after construction.
    ''' </summary>
    Private dept As String
    Private deptamt As Decimal
    Private deptcnt As Integer

    Public Property srID() As Integer
        Get
            Return id
        End Get

        Set(ByVal val As Integer)
            id = val
        End Set
    End Property

    Public Property srStation() As String
        Get
            Return station
        End Get

        Set(ByVal val As String)
            station = val
        End Set
    End Property

    ''' <summary>
    ''' srUserIn and srfullnameIn are independent. Setting the login name never updates the full
    ''' name, and nothing checks that they describe the same person.
    ''' </summary>
    Public Property srUserIn() As String
        Get
            Return userIn
        End Get

        Set(ByVal val As String)
            userIn = val
        End Set
    End Property
    Public Property srfullnameIn() As String
        Get
            Return fullnameIn
        End Get

        Set(ByVal val As String)
            fullnameIn = val
        End Set
    End Property

    ''' <summary>
    ''' The out-side user pair is independent of the in-side pair. Nothing checks whether the same
    ''' user clocked in and out.
    ''' </summary>
    Public Property srUserOut() As String
        Get
            Return userOut
        End Get

        Set(ByVal val As String)
            userOut = val
        End Set
    End Property
    Public Property srfullnameOut() As String
        Get
            Return fullnameOut
        End Get

        Set(ByVal val As String)
            fullnameOut = val
        End Set
    End Property
    ''' <summary>
    ''' Returns exactly the string stored, in whatever format the caller used. Comparing two of
    ''' these as strings follows time order only if every caller writes one fixed-width format.
    ''' </summary>
    Public Property srDateIn() As String
        Get
            Return dateIn
        End Get

        Set(ByVal val As String)
            dateIn = val
        End Set
    End Property
    ''' <summary>
    ''' After the one-argument constructor this returns Nothing, not an empty string. Code that
    ''' concatenates or parses it must allow for that.
    ''' </summary>
    Public Property srDateOut() As String
        Get
            Return dateOut
        End Get

        Set(ByVal val As String)
            dateOut = val
        End Set
    End Property
    Public Property srFloat() As Decimal
        Get
            Return float
        End Get

        Set(ByVal val As Decimal)
            float = val
        End Set
    End Property
    Public Property srCash() As Decimal
        Get
            Return cash
        End Get

        Set(ByVal val As Decimal)
            cash = val
        End Set
    End Property
    ''' <summary>
    ''' Kept separate from srCustomerPayouts and srActualPayouts. The three are stored independently
    ''' and none is computed from another.
    ''' </summary>
    Public Property srPayouts() As Decimal
        Get
            Return payouts
        End Get

        Set(ByVal val As Decimal)
            payouts = val
        End Set
    End Property
    ''' <summary>
    ''' Declared apart from the other money properties, and neither constructor has a parameter for
    ''' it. It stays 0 until assigned through this property.
    ''' </summary>
    Public Property srRentLateFees() As Decimal
        Get
            Return rentlatefees
        End Get

        Set(ByVal val As Decimal)
            rentlatefees = val
        End Set
    End Property

    Public Property srCheck() As Decimal
        Get
            Return check
        End Get

        Set(ByVal val As Decimal)
            check = val
        End Set
    End Property
    Public Property srDebit() As Decimal
        Get
            Return debit
        End Get

        Set(ByVal val As Decimal)
            debit = val
        End Set
    End Property
    Public Property srVisa() As Decimal
        Get
            Return visa
        End Get

        Set(ByVal val As Decimal)
            visa = val
        End Set
    End Property
    Public Property srMasterCard() As Decimal
        Get
            Return mastercard
        End Get

        Set(ByVal val As Decimal)
            mastercard = val
        End Set
    End Property
    Public Property srAmex() As Decimal
        Get
            Return amex
        End Get

        Set(ByVal val As Decimal)
            amex = val
        End Set
    End Property
    Public Property srOther() As Decimal
        Get
            Return other
        End Get

        Set(ByVal val As Decimal)
            other = val
        End Set
    End Property

    Public Property srEndDrawer() As Decimal
        Get
            Return endDrawer
        End Get

        Set(ByVal val As Decimal)
            endDrawer = val
        End Set
    End Property

    ''' <summary>
    ''' The parentheses around taxSales in the getter do not change the value returned.
    ''' </summary>
    Public Property srTaxSales() As Decimal
        Get
            Return (taxSales)
        End Get

        Set(ByVal val As Decimal)
            taxSales = val
        End Set
    End Property
    Public Property srNonTaxSales() As Decimal
        Get
            Return nonTaxSales
        End Get

        Set(ByVal val As Decimal)
            nonTaxSales = val
        End Set
    End Property
    Public Property srTax1() As Decimal
        Get
            Return tax1
        End Get

        Set(ByVal val As Decimal)
            tax1 = val
        End Set
    End Property
    Public Property srTax2() As Decimal
        Get
            Return tax2
        End Get

        Set(ByVal val As Decimal)
            tax2 = val
        End Set
    End Property

    Public Property srDeferedGC() As Decimal
        Get
            Return (deferedGC)
        End Get

        Set(ByVal val As Decimal)
            deferedGC = val
        End Set
    End Property

    ''' <summary>
    ''' Credit sales, credit refunds and credit payments live in separate fields (srCreditSales,
    ''' srCreditRefunds, srCredPmts). No net credit figure is derived here.
    ''' </summary>
    Public Property srCreditSales() As Decimal
        Get
            Return creditSales
        End Get

        Set(ByVal val As Decimal)
            creditSales = val
        End Set
    End Property
    Public Property srCreditRefunds() As Decimal
        Get
            Return creditRefunds
        End Get

        Set(ByVal val As Decimal)
            creditRefunds = val
        End Set
    End Property
    Public Property srCustomerPayouts() As Decimal
        Get
            Return customerPayouts
        End Get

        Set(ByVal val As Decimal)
            customerPayouts = val
        End Set
    End Property
    ''' <summary>
    ''' The layaway amounts are Decimal fields and are stored exactly. The layaway counts further
    ''' down sit on Integer fields and round when a fraction is set, so values moved between the two
    ''' groups behave differently.
    ''' </summary>
    Public Property srLayaway() As Decimal
        Get
            Return layaway
        End Get

        Set(ByVal val As Decimal)
            layaway = val
        End Set
    End Property
    Public Property srLayawayPayments() As Decimal
        Get
            Return layawayPayments
        End Get

        Set(ByVal val As Decimal)
            layawayPayments = val
        End Set
    End Property
    Public Property srLayawayRefunds() As Decimal
        Get
            Return layawayRefunds
        End Get

        Set(ByVal val As Decimal)
            layawayRefunds = val
        End Set
    End Property
    Public Property srCoupons() As Decimal
        Get
            Return coupons
        End Get

        Set(ByVal val As Decimal)
            coupons = val
        End Set
    End Property
    ''' <summary>
    ''' Gift card amounts are Decimal and stored exactly. Their counts, srNoGCSold and
    ''' srNoGCRedeemed, are plain Integer properties.
    ''' </summary>
    Public Property srGCSold() As Decimal
        Get
            Return gcSold
        End Get

        Set(ByVal val As Decimal)
            gcSold = val
        End Set
    End Property
    Public Property srGCRedeemed() As Decimal
        Get
            Return gcRedeemed
        End Get

        Set(ByVal val As Decimal)
            gcRedeemed = val
        End Set
    End Property
    Public Property srDonations() As Decimal
        Get
            Return donations
        End Get

        Set(ByVal val As Decimal)
            donations = val
        End Set
    End Property
    Public Property srDonationsr() As Decimal
        Get
            Return donationsr
        End Get

        Set(ByVal val As Decimal)
            donationsr = val
        End Set
    End Property
    Public Property srAvgSale() As Decimal
        Get
            Return avgSale
        End Get

        Set(ByVal val As Decimal)
            avgSale = val
        End Set
    End Property
    Public Property srInvCost() As Decimal
        Get
            Return invCost
        End Get

        Set(ByVal val As Decimal)
            invCost = val
        End Set
    End Property
    Public Property srCharge() As Decimal
        Get
            Return charge
        End Get

        Set(ByVal val As Decimal)
            charge = val
        End Set
    End Property
    ''' <summary>
    ''' The property is Decimal but the field is Integer. Setting it converts with Visual Basic
    ''' rounding to even, so 2.5 stores 2 and 3.5 stores 4, and a value outside the Int32 range
    ''' throws OverflowException. The getter widens back to Decimal with no loss.
    ''' </summary>
    Public Property srInvoices() As Decimal
        Get
            Dim Bal As Decimal
            Bal = Invoices
            Return Bal
        End Get

        Set(ByVal val As Decimal)
            ' Fractions other than .5 go to the nearest whole number. For example, 7.4 stores 7
            ' and 7.6 stores 8.
            Invoices = val
        End Set
    End Property
    ''' <summary>
    ''' Same Decimal-to-Integer conversion on set as srInvoices.
    ''' </summary>
    Public Property srRentals() As Decimal
        Get
            Dim Bal As Decimal
            Bal = rentals
            Return Bal
        End Get

        Set(ByVal val As Decimal)
            ' A read right after a set can differ from the value passed in. Setting 1.6 and then
            ' reading back gives 2.
            rentals = val
        End Set
    End Property
    ''' <summary>
    ''' Same Decimal-to-Integer conversion on set as srInvoices.
    ''' </summary>
    Public Property srRentalReturns() As Decimal
        Get
            Dim Bal As Decimal
            Bal = rentalReturns
            Return Bal
        End Get

        Set(ByVal val As Decimal)
            rentalReturns = val
        End Set
    End Property
    ''' <summary>
    ''' Integer from end to end, unlike srRentals and srRentalReturns beside it, so this property
    ''' does no conversion of its own.
    ''' </summary>
    Public Property srLateReturns() As Integer
        Get
            Return lateReturns
        End Get

        Set(ByVal val As Integer)
            lateReturns = val
        End Set
    End Property

    ''' <summary>
    ''' Same Decimal-to-Integer conversion on set as srInvoices.
    ''' </summary>
    Public Property srLayawaysStarted() As Decimal
        Get
            Dim Bal As Decimal
            Bal = layawaysStarted
            Return Bal
        End Get

        Set(ByVal val As Decimal)
            ' Rounding applies field by field. Setting 0.5 stores 0, because a tie goes to the
            ' even neighbour, and the getter then returns 0 rather than 0.5.
            layawaysStarted = val
        End Set
    End Property
    ''' <summary>
    ''' Same Decimal-to-Integer conversion on set as srInvoices.
    ''' </summary>
    Public Property srLayawaysCanceled() As Decimal
        Get

            Dim Bal As Decimal
            Bal = layawaysCanceled
            Return Bal
        End Get

        Set(ByVal val As Decimal)
            ' An argument above 2147483647 or below -2147483648 throws OverflowException during
            ' the conversion. The throw happens before the assignment, so the field keeps its
            ' previous value.
            layawaysCanceled = val
        End Set
    End Property
    ''' <summary>
    ''' Same Decimal-to-Integer conversion on set as srInvoices.
    ''' </summary>
    Public Property srLayawaysCompleted() As Decimal
        Get
            Dim Bal As Decimal
            Bal = layawaysCompleted
            Return Bal
        End Get

        Set(ByVal val As Decimal)
            layawaysCompleted = val
        End Set
    End Property
    ''' <summary>
    ''' An Integer count kept apart from srCoupons, the Decimal amount. Neither is derived from the
    ''' other.
    ''' </summary>
    Public Property srCouponsRedeemed() As Integer
        Get
            Return couponsRedeemed
        End Get

        Set(ByVal val As Integer)
            couponsRedeemed = val
        End Set
    End Property
    Public Property srNoGCSold() As Integer
        Get
            Return noGCSold
        End Get

        Set(ByVal val As Integer)
            noGCSold = val
        End Set
    End Property
    Public Property srNoGCRedeemed() As Integer
        Get
            Return noGCRedeemed
        End Get

        Set(ByVal val As Integer)
            noGCRedeemed = val
        End Set
    End Property
    Public Property srDonCnt() As Integer
        Get
            Return donCnt
        End Get

        Set(ByVal val As Integer)
            donCnt = val
        End Set
    End Property

    Public Property srNSP() As Integer
        Get
            Return nsp
        End Get

        Set(ByVal val As Integer)
            nsp = val
        End Set
    End Property
    Public Property srNHC() As Integer
        Get
            Return nhc
        End Get

        Set(ByVal val As Integer)
            nhc = val
        End Set
    End Property

    ''' <summary>
    ''' srActualCoin is a Decimal amount. The denomination properties that follow (srOne through
    ''' srHundred, and srNickels, srDimes and srQuarters) are Integer counts, not amounts.
    ''' </summary>
    Public Property srActualCoin() As Decimal
        Get
            Return actualcoin
        End Get

        Set(ByVal val As Decimal)
            actualcoin = val
        End Set
    End Property
    Public Property srOne() As Integer
        Get
            Return one
        End Get

        Set(ByVal val As Integer)
            one = val
        End Set
    End Property
    Public Property srTwo() As Integer
        Get
            Return two
        End Get

        Set(ByVal val As Integer)
            two = val
        End Set
    End Property
    Public Property srFive() As Integer
        Get
            Return five
        End Get

        Set(ByVal val As Integer)
            five = val
        End Set
    End Property
    Public Property srTen() As Integer
        Get
            Return ten
        End Get

        Set(ByVal val As Integer)
            ten = val
        End Set
    End Property
    Public Property srTwenty() As Integer
        Get
            Return twenty
        End Get

        Set(ByVal val As Integer)
            twenty = val
        End Set
    End Property
    Public Property srFifty() As Integer
        Get
            Return fifty
        End Get

        Set(ByVal val As Integer)
            fifty = val
        End Set
    End Property
    Public Property srHundred() As Integer
        Get
            Return hundred
        End Get

        Set(ByVal val As Integer)
            hundred = val
        End Set
    End Property
    ''' <summary>
    ''' Counterpart of srCheck by name, but nothing in this class compares the two. A difference,
    ''' such as 120.00 actual against 125.50 expected (5.50 short), has to be worked out by the
    ''' caller.
    ''' </summary>
    Public Property srActualCheck() As Decimal
        Get
            Return actualCheck
        End Get

        Set(ByVal val As Decimal)
            actualCheck = val
        End Set
    End Property
    Public Property srActualDebit() As Decimal
        Get
            Return actualDebit
        End Get

        Set(ByVal val As Decimal)
            actualDebit = val
        End Set
    End Property
    Public Property srActualVisa() As Decimal
        Get
            Return actualVisa
        End Get

        Set(ByVal val As Decimal)
            actualVisa = val
        End Set
    End Property
    Public Property srActualMastercard() As Decimal
        Get
            Return actualMastercard
        End Get

        Set(ByVal val As Decimal)
            actualMastercard = val
        End Set
    End Property
    Public Property srActualAmex() As Decimal
        Get
            Return actualAmex
        End Get

        Set(ByVal val As Decimal)
            actualAmex = val
        End Set
    End Property
    Public Property srActualOther() As Decimal
        Get
            Return actualOther
        End Get

        Set(ByVal val As Decimal)
            actualOther = val
        End Set
    End Property
    Public Property srActualPayouts() As Decimal
        Get
            Return actualPayouts
        End Get

        Set(ByVal val As Decimal)
            actualPayouts = val
        End Set
    End Property


    Public Property srCompleted() As Integer
        Get
            Return completed
        End Get

        Set(ByVal val As Integer)
            completed = val
        End Set
    End Property
    ''' <summary>
    ''' Coin counts are not folded into srActualCoin. Changing srNickels, srDimes or srQuarters
    ''' leaves srActualCoin as it was.
    ''' </summary>
    Public Property srNickels() As Integer
        Get
            Return nickels
        End Get

        Set(ByVal val As Integer)
            nickels = val
        End Set
    End Property

    Public Property srDimes() As Integer
        Get
            Return dimes
        End Get

        Set(ByVal val As Integer)
            dimes = val
        End Set
    End Property
    Public Property srQuarters() As Integer
        Get
            Return quarters
        End Get

        Set(ByVal val As Integer)
            quarters = val
        End Set
    End Property


    Public Property srDrawrRefCnt() As Integer
        Get
            Return drawrrefcnt
        End Get

        Set(ByVal val As Integer)
            drawrrefcnt = val
        End Set
    End Property
    Public Property srcredrefcnt() As Integer
        Get
            Return credrefcnt
        End Get

        Set(ByVal val As Integer)
            credrefcnt = val
        End Set
    End Property
    Public Property srDrawrRef() As Decimal
        Get
            Return drawrref
        End Get

        Set(ByVal val As Decimal)
            drawrref = val
        End Set
    End Property
    Public Property srCredPmts() As Decimal
        Get
            Return credpmts
        End Get

        Set(ByVal val As Decimal)
            credpmts = val
        End Set
    End Property
    Public Property srCusChange() As Decimal
        Get
            Return cuschange
        End Get

        Set(ByVal val As Decimal)
            cuschange = val
        End Set
    End Property

    Public Property srCusChangeNC() As Decimal
        Get
            Return cuschangenc
        End Get

        Set(ByVal val As Decimal)
            cuschangenc = val
        End Set
    End Property

    Public Property srIR() As Decimal
        Get
            Return ir
        End Get

        Set(ByVal val As Decimal)
            ir = val
        End Set
    End Property
    Public Property srNoIR() As Integer
        Get
            Return noir
        End Get

        Set(ByVal val As Integer)
            noir = val
        End Set
    End Property
    Public Property srTx1HC() As Decimal
        Get
            Return tx1hc
        End Get

        Set(ByVal val As Decimal)
            tx1hc = val
        End Set
    End Property
    Public Property srTx2HC() As Decimal
        Get
            Return tx2hc
        End Get

        Set(ByVal val As Decimal)
            tx2hc = val
        End Set
    End Property
    Public Property srNonTxHC() As Decimal
        Get
            Return nontxhc
        End Get

        Set(ByVal val As Decimal)
            nontxhc = val
        End Set
    End Property
    Public Property srTxblHC() As Decimal
        Get
            Return txblhc
        End Get

        Set(ByVal val As Decimal)
            txblhc = val
        End Set
    End Property

    Public Property srTxPay() As Decimal
        Get
            Return txpay
        End Get

        Set(ByVal val As Decimal)
            txpay = val
        End Set
    End Property
    Public Property srDAD() As Decimal
        Get
            Return dad
        End Get

        Set(ByVal val As Decimal)
            dad = val
        End Set
    End Property

    Public Property srDADNo() As Integer
        Get
            Return dadno
        End Get

        Set(ByVal val As Integer)
            dadno = val
        End Set
    End Property

    Public Property srDADHC() As Decimal
        Get
            Return dadhc
        End Get

        Set(ByVal val As Decimal)
            dadhc = val
        End Set
    End Property

    Public Property srDept() As String
        Get
            Return dept
        End Get

        Set(ByVal val As String)
            dept = val
        End Set
    End Property
    ''' <summary>
    ''' Holds one amount for the single department named by srDept. Assigning a new srDept does not
    ''' clear srDeptAmt or srDeptCnt, so stale figures remain unless they are reset too.
    ''' </summary>
    Public Property srDeptAmt() As Decimal
        Get
            Return deptamt
        End Get

        Set(ByVal val As Decimal)
            deptamt = val
        End Set
    End Property
    Public Property srDeptCnt() As Integer
        Get
            Return deptcnt
        End Get

        Set(ByVal val As Integer)
            deptcnt = val
        End Set
    End Property

    ''' <summary>
    ''' Use this constructor when only GetNonSyncedSReads is needed. Every reading property keeps
    ''' its default, 0 or Nothing.
    ''' </summary>
    Public Sub New(ByVal myConnString As String)

        ' Assigning ConnectionString only records the settings; no connection is opened here. A
        ' wrong server or password will not be detected until a connection is actually opened.
        conn.ConnectionString = myConnString

        ' The string is stored without any check, including when it is Nothing. It is only used
        ' later, when GetNonSyncedSReads creates its DataAccess.
        connString = myConnString

    End Sub

    ''' <summary>
    ''' Arguments are positional, and many neighbours share a type, so a swapped pair still
    ''' compiles. The order differs from the property order in places: layawayRefunds comes before
    ''' layawayPayments, and iNickels, iDimes and iQuarters follow completed. There is no id
    ''' argument, so srID stays 0 until it is set.
    ''' </summary>
    Public Sub New(ByVal myConnString As String, ByVal station As String, ByVal userIn As String, ByVal fullnameIn As String, ByVal userOut As String, ByVal fullnameOut As String, ByVal dateIn As String, ByVal dateOut As String, ByVal float As Decimal, ByVal cash As Decimal, ByVal payouts As Decimal, ByVal check As Decimal, _
    ByVal debit As Decimal, ByVal visa As Decimal, ByVal mastercard As Decimal, ByVal amex As Decimal, ByVal other As Decimal, ByVal endDrawer As Decimal, ByVal taxSales As Decimal, ByVal nonTaxSales As Decimal, _
    ByVal tax1 As Decimal, ByVal tax2 As Decimal, ByVal deferedGC As Decimal, ByVal creditsales As Decimal, ByVal creditRefunds As Decimal, ByVal customerPayouts As Decimal, ByVal layaway As Decimal, ByVal layawayRefunds As Decimal, _
    ByVal layawayPayments As Decimal, ByVal coupons As Decimal, ByVal gcSold As Decimal, ByVal gcRedeemed As Decimal, ByVal donations As Decimal, ByVal donationsr As Decimal, ByVal avgSale As Decimal, ByVal invCost As Decimal, ByVal charge As Decimal, _
    ByVal Invoices As Integer, ByVal avgItems As Integer, ByVal rentals As Integer, ByVal rentalReturns As Integer, ByVal lateReturns As Integer, _
    ByVal layawaysStarted As Integer, ByVal layawaysCanceled As Integer, ByVal layawaysCompleted As Integer, ByVal couponsRedeemed As Integer, _
    ByVal noGCSold As Integer, ByVal noGCRedeemed As Integer, ByVal donCnt As Integer, ByVal nsp As Integer, ByVal nhc As Integer, ByVal actualcoin As Decimal, ByVal one As Integer, ByVal two As Integer, _
    ByVal five As Integer, ByVal ten As Integer, ByVal twenty As Integer, ByVal fifty As Integer, ByVal hundred As Integer, _
    ByVal actualCheck As Decimal, ByVal actualDebit As Decimal, ByVal actualVisa As Decimal, ByVal actualMastercard As Decimal, _
    ByVal actualAmex As Decimal, ByVal actualOther As Decimal, ByVal actualPayouts As Decimal, ByVal completed As Integer, ByVal iNickels As Integer, ByVal iDimes As Integer, ByVal iQuarters As Integer, ByVal drawrrefcnt As Integer, ByVal credrefcnt As Integer, ByVal drawrref As Decimal, ByVal credpmts As Decimal, ByVal cuschange As Decimal, ByVal cuschangenc As Decimal, ByVal ir As Decimal, ByVal noir As Integer, ByVal tx1hc As Decimal, _
    ByVal tx2hc As Decimal, ByVal nontxhc As Decimal, ByVal txblhc As Decimal, ByVal txpay As Decimal, ByVal dad As Decimal, ByVal dadno As Integer, ByVal dadhc As Decimal)

        ' connString has to be set here. GetNonSyncedSReads builds its connection from this field,
        ' not from conn.
        connString = myConnString
        ' Gives conn the same string as connString, so the two fields start out in step.
        conn.ConnectionString = myConnString
        ' Each parameter shadows the field with the same name inside this constructor, so every
        ' value is stored through its public property. Writing station = station would only
        ' reassign the parameter and leave the field Nothing.
        srStation = station

        srUserIn = userIn
        srfullnameIn = fullnameIn
        srUserOut = userOut
        srfullnameOut = fullnameOut
        srDateIn = dateIn
        srDateOut = dateOut
        srFloat = float
        srCash = cash
        srPayouts = payouts
        srCheck = check
        srDebit = debit
        srVisa = visa
        srMasterCard = mastercard
        srAmex = amex
        srOther = other
        srEndDrawer = endDrawer
        srTaxSales = taxSales
        srNonTaxSales = nonTaxSales
        srTax1 = tax1
        srTax2 = tax2
        srDeferedGC = deferedGC
        ' Visual Basic names are case-insensitive, so creditsales here refers to the parameter. It
        ' shadows the creditSales field just as the other parameters shadow theirs.
        srCreditSales = creditsales
        srCreditRefunds = creditRefunds
        srCustomerPayouts = customerPayouts
        srLayaway = layaway
        ' Refunds are assigned before payments to match the parameter order above.
        srLayawayRefunds = layawayRefunds
        srLayawayPayments = layawayPayments
        srCoupons = coupons
        srGCSold = gcSold
        srGCRedeemed = gcRedeemed
        srDonations = donations
        srDonationsr = donationsr
        srAvgSale = avgSale
        srInvCost = invCost
        srCharge = charge
        ' srInvoices is Decimal-typed, so the Integer argument widens on the way in and is stored
        ' back unchanged.
        srInvoices = Invoices

        ' The Integer arguments for srRentals, srRentalReturns and the three layaway counts widen
        ' to Decimal and then convert back unchanged. No argument arriving here can trigger
        ' rounding or overflow.
        srRentals = rentals
        srRentalReturns = rentalReturns
        srLateReturns = lateReturns
        srLayawaysStarted = layawaysStarted
        srLayawaysCanceled = layawaysCanceled
        srLayawaysCompleted = layawaysCompleted
        srCouponsRedeemed = couponsRedeemed
        srNoGCSold = noGCSold
        srNoGCRedeemed = noGCRedeemed
        srDonCnt = donCnt
        srNSP = nsp
        srNHC = nhc
        srActualCoin = actualcoin
        srOne = one
        srTwo = two
        srFive = five
        srTen = ten
        srTwenty = twenty
        srFifty = fifty
        srHundred = hundred
        srActualCheck = actualCheck
        srActualDebit = actualDebit
        srActualVisa = actualVisa
        srActualMastercard = actualMastercard
        srActualAmex = actualAmex
        srActualOther = actualOther
        srActualPayouts = actualPayouts
        srCompleted = completed
        ' Only the coin parameters carry an i prefix. These three lines map iNickels, iDimes and
        ' iQuarters onto srNickels, srDimes and srQuarters.
        srNickels = iNickels
        srDimes = iDimes
        srQuarters = iQuarters
        ' credrefcnt is assigned before drawrrefcnt, although the parameter list has drawrrefcnt
        ' first. The order does not matter, because each property writes only its own field.
        srcredrefcnt = credrefcnt
        srDrawrRefCnt = drawrrefcnt
        srDrawrRef = drawrref
        srCredPmts = credpmts
        srCusChange = cuschange
        srCusChangeNC = cuschangenc
        srIR = ir
        srNoIR = noir

        srTx1HC = tx1hc
        srTx2HC = tx2hc
        srNonTxHC = nontxhc
        srTxblHC = txblhc
        srTxPay = txpay
        srDAD = dad
        srDADNo = dadno
        ' This is the last assignment. srID, srRentLateFees, srDept, srDeptAmt and srDeptCnt have
        ' no matching parameter and keep their defaults.
        srDADHC = dadhc

    End Sub
    ''' <summary>
    ''' Calls usp_SelectNonSyncedSReads with no parameters and returns its DataSet as is. A new
    ''' DataAccess is built from connString on each call, so an instance made with either
    ''' constructor works. The choice of which rows count as not yet synced belongs to the stored
    ''' procedure, not to this class.
    ''' </summary>
    Public Function GetNonSyncedSReads() As DataSet
        ' Any exception raised while building DataAccess or running GetDataSet leaves through the
        ' Catch below. No DataSet is returned on failure.
        Try
            ' Nothing in this class caches the result. Every call creates its own DataAccess and
            ' asks GetDataSet again.
            Dim myDA As New DataAccess(connString)

            ' The method reads no property of this object, so the readings stored on the instance
            ' have no effect on which rows come back.
            Return myDA.GetDataSet("usp_SelectNonSyncedSReads", CommandType.StoredProcedure, Nothing)
        Catch ex As Exception
            ' The same exception object is passed on, with its type and message unchanged. Because
            ' it is rethrown with Throw ex, its stack trace restarts at this line.
            Throw ex
        End Try
    End Function

End Class
