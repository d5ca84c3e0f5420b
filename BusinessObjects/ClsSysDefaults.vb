Imports MySql.Data.MySqlClient
''' <summary>
''' Holds the store's system-wide defaults. Loading always builds and returns a new instance, and
''' saving takes the values as arguments. Each instance owns one connection, command, adapter and
''' DataSet that all its methods reuse, so calls on one instance must not overlap.
''' </summary>
Public Class ClsSysDefaults

    Public dacc As DataLayer.DataAccess
    ''' <summary>
    ''' Every save method and GetDataSet set CommandType, CommandText and Connection on this one
    ''' command before running it, so the procedure a call runs is whichever the last method set.
    ''' The save methods also clear its Parameters collection each time before adding their own.
    ''' </summary>
    Private cmd As New MySqlCommand
    ''' <summary>
    ''' Starts closed. Each method opens it only when State is Closed and closes it again in a
    ''' Finally block, so once a call has finished the connection is back in the closed state.
    ''' </summary>
    Private conn As New MySqlConnection
    ''' <summary>
    ''' Replaced by a fresh adapter on every GetDataSet call, which then points its SelectCommand at
    ''' the shared command. The adapter created here is never the one that fills the DataSet.
    ''' </summary>
    Private da As New MySqlDataAdapter
    ''' <summary>
    ''' The single DataSet that GetDataSet clears, refills and returns. The getters assign that
    ''' result back to this field, which leaves the field pointing at the same object it already
    ''' held.
    ''' </summary>
    Private ds As New DataSet
    Dim connString As String

    ''' <summary>
    ''' The connection string is kept as well as set on the connection, because the getters need it
    ''' to build the instances they return.
    ''' </summary>
    Public Sub New(ByVal myConnString As String)
        ' Setting ConnectionString opens nothing. The first method that needs the database opens
        ' the connection, and it is closed again before that method returns.
        conn.ConnectionString = myConnString
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Loaded from the column MailingAddressForCharge and sent by Update as the Int24 parameter
    ''' mailAddressForCharge. The CC flag below follows the same pattern with the column
    ''' MailingAddressForCC and the parameter mailAddressForCC.
    ''' </summary>
    Private mailingAddressForCharge As Boolean
    Public Property sdMailingAddressForCharge() As Boolean
        Get
            Return mailingAddressForCharge
        End Get
        Set(ByVal value As Boolean)
            mailingAddressForCharge = value
        End Set
    End Property

    Private mailingAddressForCC As Boolean
    Public Property sdMailingAddressForCC() As Boolean
        Get
            Return mailingAddressForCC
        End Get
        Set(ByVal value As Boolean)
            mailingAddressForCC = value
        End Set
    End Property

    ''' <summary>
    ''' Read with ToString from the column CustomerCity and sent as custCity with size 35. The
    ''' province below comes from the column spelled CutomerProv and goes out as custProv with size
    ''' 20.
    ''' </summary>
    Private customerCity As String
    Public Property sdCustomerCity() As String
        Get
            Return customerCity
        End Get
        Set(ByVal value As String)
            customerCity = value
        End Set
    End Property

    Private customerProv As String
    Public Property sdCustomerProv() As String
        Get
            Return customerProv
        End Get
        Set(ByVal value As String)
            customerProv = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded from the column CustomeronMailingList and saved through the parameter
    ''' custOnMailingList.
    ''' </summary>
    Private customerOnMailingList As Boolean
    Public Property sdCustomerOnMailingList() As Boolean
        Get
            Return customerOnMailingList
        End Get
        Set(ByVal value As Boolean)
            customerOnMailingList = value
        End Set
    End Property

    ''' <summary>
    ''' The column is AcceptChcksDefault and the Update parameter is acceptChksDef. Neither matches
    ''' the property name, so trace this setting by the column and parameter names, not by
    ''' sdAcceptChkDefaults.
    ''' </summary>
    Private acceptChkDefaults As Boolean
    Public Property sdAcceptChkDefaults() As Boolean
        Get
            Return acceptChkDefaults
        End Get
        Set(ByVal value As Boolean)
            acceptChkDefaults = value
        End Set
    End Property

    ''' <summary>
    ''' This Boolean comes from CustomerFinanceCharges and goes out as custFinanceCharge. The two
    ''' Decimal amounts below are separate settings with their own columns and parameters.
    ''' </summary>
    Private customerFinanceCharges As Boolean
    Public Property sdCustomerFinanceCharges() As Boolean
        Get
            Return customerFinanceCharges
        End Get
        Set(ByVal value As Boolean)
            customerFinanceCharges = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the column FinanceCharges through the helper's Dec conversion. The after-grace
    ''' amount below is read from FinanceChargeAfterGrace, without the final s, and both go out as
    ''' Decimal parameters with no precision or scale set on them.
    ''' </summary>
    Private financeCharges As Decimal
    Public Property sdFinanceCharges() As Decimal
        Get
            Return financeCharges
        End Get
        Set(ByVal value As Decimal)
            financeCharges = value
        End Set
    End Property

    Private financeChargesAfterGrace As Decimal
    Public Property sdFinanceChargesAfterGrace() As Decimal
        Get
            Return financeChargesAfterGrace
        End Get
        Set(ByVal value As Decimal)
            financeChargesAfterGrace = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded from the column Barcode and sent as the Int24 parameter barcode.
    ''' </summary>
    Private barcode As Boolean
    Public Property sdBarcode() As Boolean
        Get
            Return barcode
        End Get
        Set(ByVal value As Boolean)
            barcode = value
        End Set
    End Property

    ''' <summary>
    ''' The column is AutopricingByMargin, while the Update parameter keeps the property's spelling,
    ''' autopriceByMargin.
    ''' </summary>
    Private autopriceByMargin As Boolean
    Public Property sdAutopriceByMargin() As Boolean
        Get
            Return autopriceByMargin
        End Get
        Set(ByVal value As Boolean)
            autopriceByMargin = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and the margin flag below are read from PromptForPricePORec and ModifyMarginPORec
    ''' and sent under those same names.
    ''' </summary>
    Private promptForPricePORec As Boolean
    Public Property sdPromptForPricePORec() As Boolean
        Get
            Return promptForPricePORec
        End Get
        Set(ByVal value As Boolean)
            promptForPricePORec = value
        End Set
    End Property

    Private modifyMarginPORec As Boolean
    Public Property sdModifyMarginPORec() As Boolean
        Get
            Return modifyMarginPORec
        End Get
        Set(ByVal value As Boolean)
            modifyMarginPORec = value
        End Set
    End Property

    ''' <summary>
    ''' Read from ShipViaOnPO and sent as shipviaOnPO. The terms flag below uses the column
    ''' TermsOnPO and the parameter termsOnPO.
    ''' </summary>
    Private shipViaOnPO As Boolean
    Public Property sdShipVIAOnPO() As Boolean
        Get
            Return shipViaOnPO
        End Get
        Set(ByVal value As Boolean)
            shipViaOnPO = value
        End Set
    End Property

    Private termsOnPO As Boolean
    Public Property sdTermsOnPO() As Boolean
        Get
            Return termsOnPO
        End Get
        Set(ByVal value As Boolean)
            termsOnPO = value
        End Set
    End Property

    Private printReportPreference As Integer
    Public Property sdPrintReportPreference() As Integer
        Get
            Return printReportPreference
        End Get
        Set(ByVal value As Integer)
            printReportPreference = value
        End Set
    End Property

    ''' <summary>
    ''' Sent as suppCity with size 35 and, for the province below, as suppProv with size 20. These
    ''' are the sizes used for the customer pair too, so a change to one column width needs the
    ''' matching change in the other pair.
    ''' </summary>
    Private supplierCity As String
    Public Property sdSupplierCity() As String
        Get
            Return supplierCity
        End Get
        Set(ByVal value As String)
            supplierCity = value
        End Set
    End Property

    Private supplierProv As String
    Public Property sdSupplierProv() As String
        Get
            Return supplierProv
        End Get
        Set(ByVal value As String)
            supplierProv = value
        End Set
    End Property

    ''' <summary>
    ''' Read from TechTracking and sent under the same name.
    ''' </summary>
    Private techTracking As Boolean
    Public Property sdTechTracking() As Boolean
        Get
            Return techTracking
        End Get
        Set(ByVal value As Boolean)
            techTracking = value
        End Set
    End Property

    ''' <summary>
    ''' A Decimal, although the other code-like settings here are strings. It is read from the
    ''' column centcode and sent as the Decimal parameter centcode.
    ''' </summary>
    Private centCode As Decimal
    Public Property sdCentCode() As Decimal
        Get
            Return centCode
        End Get
        Set(ByVal value As Decimal)
            centCode = value
        End Set
    End Property

    ''' <summary>
    ''' Read from Juggle and sent as juggle. The flag below is read from CFee and sent as cfee.
    ''' </summary>
    Private juggle As Boolean
    Public Property sdJuggle() As Boolean
        Get
            Return juggle
        End Get
        Set(ByVal value As Boolean)
            juggle = value
        End Set
    End Property
    ''' <summary>
    ''' Inside Update an argument is also named CFee, so within that method the name means the
    ''' argument and this field is never touched.
    ''' </summary>
    Private CFee As Boolean
    Public Property sdCFee() As Boolean
        Get
            Return CFee
        End Get
        Set(ByVal value As Boolean)
            CFee = value
        End Set
    End Property

    ''' <summary>
    ''' Read from RequireDC and sent as requireDC.
    ''' </summary>
    Private requireDC As Boolean
    Public Property sdRequireDC() As Boolean
        Get
            Return requireDC
        End Get
        Set(ByVal value As Boolean)
            requireDC = value
        End Set
    End Property

    ''' <summary>
    ''' The three SKU strings, this one, the renewal SKU and the lock SKU, are read with ToString
    ''' from MbrSKU, MbrSKURenewal and LokSKU. Update sends each with size 18.
    ''' </summary>
    Private mbrSKU As String
    Public Property sdMbrSKU() As String
        Get
            Return mbrSKU
        End Get
        Set(ByVal value As String)
            mbrSKU = value
        End Set
    End Property
    Private mbrSKURenewal As String
    Public Property sdMbrSKURenewal() As String
        Get
            Return mbrSKURenewal
        End Get
        Set(ByVal value As String)
            mbrSKURenewal = value
        End Set
    End Property
    Private lokSKU As String
    Public Property sdLokSKU() As String
        Get
            Return lokSKU
        End Get
        Set(ByVal value As String)
            lokSKU = value
        End Set
    End Property
    Private blankLineSKU As String
    ''' <summary>
    ''' Read from SupressLok and sent as supressLOK.
    ''' </summary>
    Private supressLok As Boolean
    Public Property sdSupressLok() As Boolean
        Get
            Return supressLok
        End Get
        Set(ByVal value As Boolean)
            supressLok = value
        End Set
    End Property
    ''' <summary>
    ''' Both button names, this one and the manager's below, are strings sent with size 12 as
    ''' houseButtonName and managerButtonName.
    ''' </summary>
    Private houseButtonName As String
    Public Property sdHouseButtonName() As String
        Get
            Return houseButtonName
        End Get
        Set(ByVal value As String)
            houseButtonName = value
        End Set
    End Property

    Private managerButtonName As String
    Public Property sdManagerButtonName() As String
        Get
            Return managerButtonName
        End Get
        Set(ByVal value As String)
            managerButtonName = value
        End Set
    End Property

    ''' <summary>
    ''' Read from EnableRO and sent as enableRO.
    ''' </summary>
    Private enableRO As Boolean
    Public Property sdEnableRO() As Boolean
        Get
            Return enableRO
        End Get
        Set(ByVal value As Boolean)
            enableRO = value
        End Set
    End Property
    ''' <summary>
    ''' Read from TCLOver and sent as the Int24 parameter tclover. In Update's signature this
    ''' argument sits directly before timer and both are Integer, so a call that swaps them still
    ''' compiles.
    ''' </summary>
    Private tclOver As Integer
    Public Property sdTCLOver() As Integer
        Get
            Return tclOver
        End Get
        Set(ByVal value As Integer)
            tclOver = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the column TCTimer and saved through the parameter timer.
    ''' </summary>
    Private timer As Integer
    Public Property sdTCTimer() As Integer
        Get
            Return timer
        End Get
        Set(ByVal value As Integer)
            timer = value
        End Set
    End Property
    ''' <summary>
    ''' The column is Breaks, but the Update parameter is breaksAllowed.
    ''' </summary>
    Private breaks As Boolean
    Public Property sdBreaks() As Boolean
        Get
            Return breaks
        End Get
        Set(ByVal value As Boolean)
            breaks = value
        End Set
    End Property

    ''' <summary>
    ''' Read from PromptOrderType and saved through iPromptOrderType.
    ''' </summary>
    Private promptOrderType As Boolean
    Public Property sdPromptOrderType() As Boolean
        Get
            Return promptOrderType
        End Get
        Set(ByVal value As Boolean)
            promptOrderType = value
        End Set
    End Property
    Private defaultOrderType As String
    ''' <summary>
    ''' Read from TCSwipeLogin and saved through iTCSwipeLogin.
    ''' </summary>
    Private tcSwipeLogin As Boolean
    Public Property sdTCSwipeLogin() As Boolean
        Get
            Return tcSwipeLogin
        End Get
        Set(ByVal value As Boolean)
            tcSwipeLogin = value
        End Set
    End Property
    ''' <summary>
    ''' Read from StartInvNo with the helper's Int conversion and sent under the same name as Int24.
    ''' A value such as 9,000,000 fits this Integer property but lies above Int24's top of
    ''' 8,388,607.
    ''' </summary>
    Private startinvno As Integer
    Public Property sdStartInvNo() As Integer
        Get
            Return startinvno
        End Get
        Set(ByVal value As Integer)
            startinvno = value
        End Set
    End Property
    ''' <summary>
    ''' Read from TCMessage and sent as iTCMessage with size 500, the largest string size Update
    ''' declares.
    ''' </summary>
    Private tcMessage As String
    Public Property sdTCMessage() As String
        Get
            Return tcMessage
        End Get
        Set(ByVal value As String)
            tcMessage = value
        End Set
    End Property
    ''' <summary>
    ''' This flag and GCPinReq below map to the parameters iShowTCBanner and iGCPinReq.
    ''' </summary>
    Private showTCBanner As Boolean
    Public Property sdShowTCBanner() As Boolean
        Get
            Return showTCBanner
        End Get
        Set(ByVal value As Boolean)
            showTCBanner = value
        End Set
    End Property
    Private gcPinReq As Boolean
    Public Property sdGCPinReq() As Boolean
        Get
            Return gcPinReq
        End Get
        Set(ByVal value As Boolean)
            gcPinReq = value
        End Set
    End Property
    ''' <summary>
    ''' The ten preset Decimal values are read from the columns PresetDel1 to PresetDel10 and saved
    ''' through iPresetDel1 to iPresetDel10. Each number maps to the same number on both sides, and
    ''' Update takes them in order from 1 to 10.
    ''' </summary>
    Private presetdel1 As Decimal
    Public Property sdPresetDel1() As Decimal
        Get
            Return presetdel1
        End Get
        Set(ByVal value As Decimal)
            presetdel1 = value
        End Set
    End Property
    Private presetdel2 As Decimal
    Public Property sdPresetDel2() As Decimal
        Get
            Return presetdel2
        End Get
        Set(ByVal value As Decimal)
            presetdel2 = value
        End Set
    End Property
    Private presetdel3 As Decimal
    Public Property sdPresetDel3() As Decimal
        Get
            Return presetdel3
        End Get
        Set(ByVal value As Decimal)
            presetdel3 = value
        End Set
    End Property
    Private presetdel4 As Decimal
    Public Property sdPresetDel4() As Decimal
        Get
            Return presetdel4
        End Get
        Set(ByVal value As Decimal)
            presetdel4 = value
        End Set
    End Property
    Private presetdel5 As Decimal
    Public Property sdPresetDel5() As Decimal
        Get
            Return presetdel5
        End Get
        Set(ByVal value As Decimal)
            presetdel5 = value
        End Set
    End Property
    Private presetdel6 As Decimal
    Public Property sdPresetDel6() As Decimal
        Get
            Return presetdel6
        End Get
        Set(ByVal value As Decimal)
            presetdel6 = value
        End Set
    End Property
    Private presetdel7 As Decimal
    Public Property sdPresetDel7() As Decimal
        Get
            Return presetdel7
        End Get
        Set(ByVal value As Decimal)
            presetdel7 = value
        End Set
    End Property
    Private presetdel8 As Decimal
    Public Property sdPresetDel8() As Decimal
        Get
            Return presetdel8
        End Get
        Set(ByVal value As Decimal)
            presetdel8 = value
        End Set
    End Property
    Private presetdel9 As Decimal
    Public Property sdPresetDel9() As Decimal
        Get
            Return presetdel9
        End Get
        Set(ByVal value As Decimal)
            presetdel9 = value
        End Set
    End Property
    Private presetdel10 As Decimal
    Public Property sdPresetDel10() As Decimal
        Get
            Return presetdel10
        End Get
        Set(ByVal value As Decimal)
            presetdel10 = value
        End Set
    End Property

    ''' <summary>
    ''' Read from PriceBreakNoStock and saved through iPriceBreakNoStock.
    ''' </summary>
    Private priceBreakNoStock As Boolean

    Public Property sdPriceBreakNoStock() As Boolean
        Get
            Return priceBreakNoStock
        End Get
        Set(ByVal value As Boolean)
            priceBreakNoStock = value
        End Set
    End Property

    ''' <summary>
    ''' GCDChk pairs with GCDigits below, and ACDChk with ACDigits. Each flag and its Integer go out
    ''' as Int24 parameters carrying the same names with an i prefix, and Update takes each flag
    ''' just before its Integer.
    ''' </summary>
    Private GCDChk As Boolean

    Public Property sdGCDChk() As Boolean
        Get
            Return GCDChk
        End Get
        Set(ByVal value As Boolean)
            GCDChk = value
        End Set
    End Property

    Private GCDigits As Integer

    Public Property sdGCDigits() As Integer
        Get
            Return GCDigits
        End Get
        Set(ByVal value As Integer)
            GCDigits = value
        End Set
    End Property

    Private ACDChk As Boolean

    Public Property sdACDChk() As Boolean
        Get
            Return ACDChk
        End Get
        Set(ByVal value As Boolean)
            ACDChk = value
        End Set
    End Property

    Private ACDigits As Integer

    Public Property sdACDigits() As Integer
        Get
            Return ACDigits
        End Get
        Set(ByVal value As Integer)
            ACDigits = value
        End Set
    End Property

    ''' <summary>
    ''' Read from POSInterval and saved through iPOSInterval.
    ''' </summary>
    Private POSInterval As Integer

    Public Property sdPOSInterval() As Integer
        Get
            Return POSInterval
        End Get
        Set(ByVal value As Integer)
            POSInterval = value
        End Set
    End Property


    ''' <summary>
    ''' This flag and PDigits below are read by GetSingleItem and GetSingleItemPromo, but only
    ''' UpdatePromo saves them. Update has no argument for either.
    ''' </summary>
    Private PDChk As Boolean
    Public Property sdPDChk() As Boolean
        Get
            Return PDChk
        End Get
        Set(ByVal value As Boolean)
            PDChk = value
        End Set
    End Property

    Private PDigits As Integer
    Public Property sdPDigits() As Integer
        Get
            Return PDigits
        End Get
        Set(ByVal value As Integer)
            PDigits = value
        End Set
    End Property
    ''' <summary>
    ''' The three promo swipe texts are read with ToString and saved only by UpdatePromo, each with
    ''' size 75. GetSwipeWelcomeReady, GetSwipeWelcomeClosed and GetSwipeSuccess each load one of
    ''' them on its own.
    ''' </summary>
    Private PromoSwipeWelcomeTextReady As String
    Public Property sdpromoswipewelcometextready() As String
        Get
            Return PromoSwipeWelcomeTextReady
        End Get
        Set(ByVal value As String)
            PromoSwipeWelcomeTextReady = value
        End Set
    End Property
    Private PromoSwipeWelcomeTextClosed As String
    Public Property sdpromoswipewelcometextclosed() As String
        Get
            Return PromoSwipeWelcomeTextClosed
        End Get
        Set(ByVal value As String)
            PromoSwipeWelcomeTextClosed = value
        End Set
    End Property
    Private PromoSwipeTextComplete As String
    Public Property sdpromoswipetextcomplete() As String
        Get
            Return PromoSwipeTextComplete
        End Get
        Set(ByVal value As String)
            PromoSwipeTextComplete = value
        End Set
    End Property

    ''' <summary>
    ''' The three intervals read from TimerInterval, LabelInterval and LogoInterval are saved by
    ''' UpdatePromo as iTimerInterval, ilabelInterval and iLogoInterval.
    ''' </summary>
    Private Timerinterval As Integer
    Public Property sdTimerinterval() As Integer
        Get
            Return Timerinterval
        End Get
        Set(ByVal value As Integer)
            Timerinterval = value
        End Set
    End Property

    Private LabelInterval As Integer
    Public Property sdLabelinterval() As Integer
        Get
            Return LabelInterval
        End Get
        Set(ByVal value As Integer)
            LabelInterval = value
        End Set
    End Property

    Private LogoInterval As Integer
    Public Property sdLogointerval() As Integer
        Get
            Return LogoInterval
        End Get
        Set(ByVal value As Integer)
            LogoInterval = value
        End Set
    End Property


    ''' <summary>
    ''' Read from the column Path. UpdatePromo and UpdateFiltered both send it as iPath with size
    ''' 75, and both send the size mode below as iSizeMode with size 12, so the two methods must
    ''' keep these sizes in step.
    ''' </summary>
    Private path As String
    Public Property sdPath() As String
        Get
            Return path
        End Get
        Set(ByVal value As String)
            path = value
        End Set
    End Property

    Private sizemode As String
    Public Property sdSizeMode() As String
        Get
            Return sizemode
        End Get
        Set(ByVal value As String)
            sizemode = value
        End Set
    End Property

    ''' <summary>
    ''' Read from Mask and saved by UpdatePromo as iMask.
    ''' </summary>
    Private mask As Boolean
    Public Property sdMask() As Boolean
        Get
            Return mask
        End Get
        Set(ByVal value As Boolean)
            mask = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the column AccOneSw. UpdatePromo saves it through iSingleSwipe.
    ''' </summary>
    Private singleswipe As Boolean
    Public Property sdSingleswipe() As Boolean
        Get
            Return singleswipe
        End Get
        Set(ByVal value As Boolean)
            singleswipe = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the column SwipeInt. UpdatePromo saves it through iSwipeInterval.
    ''' </summary>
    Private swipeinterval As Integer
    Public Property sdswipeinterval() As Integer
        Get
            Return swipeinterval
        End Get
        Set(ByVal value As Integer)
            swipeinterval = value
        End Set
    End Property

    ''' <summary>
    ''' Read from ShowWinViaSwipe and saved by UpdatePromo as iShowWinViaSwipe.
    ''' </summary>
    Private showwinviaswipe As Boolean
    Public Property sdshowwinviaswipe() As Boolean
        Get
            Return showwinviaswipe
        End Get
        Set(ByVal value As Boolean)
            showwinviaswipe = value
        End Set
    End Property

    ''' <summary>
    ''' Read from AutoPostDG and sent by Update as iAutoPostDG. Unlike the swipe settings around it,
    ''' Update saves this one, not UpdatePromo.
    ''' </summary>
    Private autopostdg As Boolean
    Public Property sdautopostdg() As Boolean
        Get
            Return autopostdg
        End Get
        Set(ByVal value As Boolean)
            autopostdg = value
        End Set
    End Property


    ''' <summary>
    ''' The program name and the DF string below go out as iPrgName with size 25 and iDF with size
    ''' 8.
    ''' </summary>
    Private prgname As String
    Public Property sdPrgName() As String
        Get
            Return prgname
        End Get
        Set(ByVal value As String)
            prgname = value
        End Set
    End Property

    Private df As String
    Public Property sdDF() As String
        Get
            Return df
        End Get
        Set(ByVal value As String)
            df = value
        End Set
    End Property

    ''' <summary>
    ''' Read from BannerID. The order and payment banner IDs below come from OrderBannerID and
    ''' PmtBannerID, and all three are sent as Int24.
    ''' </summary>
    Private bannerid As Integer
    Public Property sdBannerID() As Integer
        Get
            Return bannerid
        End Get
        Set(ByVal value As Integer)
            bannerid = value
        End Set
    End Property

    ''' <summary>
    ''' Read from ImgLoc and sent as iImgLoc with size 255, the same size Update gives iSmImgLoc and
    ''' iSplashPath.
    ''' </summary>
    Private imgloc As String
    Public Property sdImgLoc() As String
        Get
            Return imgloc
        End Get
        Set(ByVal value As String)
            imgloc = value
        End Set
    End Property

    Private orderbannerid As Integer
    Public Property sdOrderBannerID() As Integer
        Get
            Return orderbannerid
        End Get
        Set(ByVal value As Integer)
            orderbannerid = value
        End Set
    End Property

    Private pmtbannerid As Integer
    Public Property sdPmtBannerID() As Integer
        Get
            Return pmtbannerid
        End Get
        Set(ByVal value As Integer)
            pmtbannerid = value
        End Set
    End Property

    ''' <summary>
    ''' The list visibility flag and its label below are read by GetSingleItem as well as
    ''' GetSingleItemPromo, but only UpdatePromo saves them, the label with size 25.
    ''' </summary>
    Private promolistvisible As Boolean
    Public Property sdPromoListVisible() As Boolean
        Get
            Return promolistvisible
        End Get
        Set(ByVal value As Boolean)
            promolistvisible = value
        End Set
    End Property
    Private promolistlbl As String
    Public Property sdPromoListLbl() As String
        Get
            Return promolistlbl
        End Get
        Set(ByVal value As String)
            promolistlbl = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the column ARGraceOverride. Update takes it as gOverride, and its value below as
    ''' gOverrideValue.
    ''' </summary>
    Private arGraceOverride As Integer
    Public Property sdARGraceOverride() As Integer
        Get
            Return arGraceOverride
        End Get
        Set(ByVal value As Integer)
            arGraceOverride = value
        End Set
    End Property

    Private arGraceOverrideValue As Decimal
    Public Property sdARGraceOverrideValue() As Decimal
        Get
            Return arGraceOverrideValue
        End Get
        Set(ByVal value As Decimal)
            arGraceOverrideValue = value
        End Set
    End Property

    ''' <summary>
    ''' Sent as iSplashPath with size 255. The interval below goes out as iSplashInterval.
    ''' </summary>
    Private splashpath As String
    Public Property sdSplashPath() As String
        Get
            Return splashpath
        End Get
        Set(ByVal value As String)
            splashpath = value
        End Set
    End Property

    Private splashinterval As Integer
    Public Property sdSplashInterval() As Integer
        Get
            Return splashinterval
        End Get
        Set(ByVal value As Integer)
            splashinterval = value
        End Set
    End Property

    ''' <summary>
    ''' Update's arguments for the three auto-send flags are named autoEmailInvoices,
    ''' autoEmailStatements and autoEmailReceipts, and they feed iAutoSendInvoices,
    ''' iAutoSendStatements and iAutoSendReceipts.
    ''' </summary>
    Private autoSendInvoices As Boolean
    Public Property sdAutoSendInvoices() As Boolean
        Get
            Return autoSendInvoices
        End Get
        Set(ByVal value As Boolean)
            autoSendInvoices = value
        End Set
    End Property

    ''' <summary>
    ''' The column and the parameter are spelled AutoSendStatements. The field and the property are
    ''' spelled Statments.
    ''' </summary>
    Private autoSendStatments As Boolean
    Public Property sdAutoSendStatments() As Boolean
        Get
            Return autoSendStatments
        End Get
        Set(ByVal value As Boolean)
            autoSendStatments = value
        End Set
    End Property

    ''' <summary>
    ''' Read from StatementEmailLimit and sent as iStatementEmailLimit. The property itself is
    ''' spelled sdStatmentEmailLimit.
    ''' </summary>
    Private statementEmailLimit As Integer
    Public Property sdStatmentEmailLimit() As Integer
        Get
            Return statementEmailLimit
        End Get
        Set(ByVal value As Integer)
            statementEmailLimit = value
        End Set
    End Property

    Private autoSendReceipts As Boolean
    Public Property sdAutoSendReceipts() As Boolean
        Get
            Return autoSendReceipts
        End Get
        Set(ByVal value As Boolean)
            autoSendReceipts = value
        End Set
    End Property

    ''' <summary>
    ''' Update's argument for this flag is promptDiscTax, sent as iPromptDiscountTax.
    ''' </summary>
    Private promptDiscountTax As Boolean
    Public Property sdPromptDiscountTax() As Boolean
        Get
            Return promptDiscountTax
        End Get
        Set(ByVal value As Boolean)
            promptDiscountTax = value
        End Set
    End Property

    ''' <summary>
    ''' Read from ShowComm and sent as iShowComm.
    ''' </summary>
    Private showcomm As Boolean
    Public Property sdShowComm() As Boolean
        Get
            Return showcomm
        End Get
        Set(ByVal value As Boolean)
            showcomm = value
        End Set
    End Property
    ''' <summary>
    ''' Read from Skin and sent as iSkin with size 10.
    ''' </summary>
    Private skin As String
    Public Property sdSkin() As String
        Get
            Return skin
        End Get
        Set(ByVal value As String)
            skin = value
        End Set
    End Property

    Private enabletcm As Boolean
    Public Property sdEnableTCM() As Boolean
        Get
            Return enabletcm
        End Get
        Set(ByVal value As Boolean)
            enabletcm = value
        End Set
    End Property
    Private enablebrk As Boolean
    Public Property sdEnableBrk() As Boolean
        Get
            Return enablebrk
        End Get
        Set(ByVal value As Boolean)
            enablebrk = value
        End Set
    End Property
    ''' <summary>
    ''' Update's argument for this flag is showAllInv, sent as iShowAllInventory.
    ''' </summary>
    Private showAllInventory As Boolean
    Public Property sdShowAllInventory() As Boolean
        Get
            Return showAllInventory
        End Get
        Set(ByVal value As Boolean)
            showAllInventory = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the column WH and saved through iWH.
    ''' </summary>
    Private defwh As String
    Public Property sdDefWH() As String
        Get
            Return defwh
        End Get
        Set(ByVal value As String)
            defwh = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the column ChkCrLimitOrd and saved through iChkCrLimitOrd.
    ''' </summary>
    Private crlimitord As Boolean
    Public Property sdCrLimitOrd() As Boolean
        Get
            Return crlimitord
        End Get
        Set(ByVal value As Boolean)
            crlimitord = value
        End Set
    End Property
    ''' <summary>
    ''' This flag and ApplyCC below go out as iShowCrLimit and iApplyCC.
    ''' </summary>
    Private showCrLimit As Boolean
    Public Property sdShowCrLimit() As Boolean
        Get
            Return showCrLimit
        End Get
        Set(ByVal value As Boolean)
            showCrLimit = value
        End Set
    End Property
    Private applycc As Boolean
    Public Property sdApplyCC() As Boolean
        Get
            Return applycc
        End Get
        Set(ByVal value As Boolean)
            applycc = value
        End Set
    End Property

    ''' <summary>
    ''' Update takes this as iCommEnforce, which does not share the field's name. The field still
    ''' stays unchanged, because Update writes only parameters.
    ''' </summary>
    Private commEnforce As Boolean
    Public Property sdCommEnforce() As Boolean
        Get
            Return commEnforce
        End Get
        Set(ByVal value As Boolean)
            commEnforce = value
        End Set
    End Property
    ''' <summary>
    ''' Read from TCLogo and sent as iTCLogo.
    ''' </summary>
    Private tclogo As Boolean
    Public Property sdTCLogo() As Boolean
        Get
            Return tclogo
        End Get
        Set(ByVal value As Boolean)
            tclogo = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the column Dinner and sent as iDinner. This is a different setting from
    ''' sdShowDinner, which comes from TCD.
    ''' </summary>
    Private dinner As Boolean
    Public Property sdDinner() As Boolean
        Get
            Return dinner
        End Get
        Set(ByVal value As Boolean)
            dinner = value
        End Set
    End Property
    ''' <summary>
    ''' The column is OnlineSwap and the parameter is iOnlineswap.
    ''' </summary>
    Private onlineswap As Boolean
    Public Property sdOnlineswap() As Boolean
        Get
            Return onlineswap
        End Get
        Set(ByVal value As Boolean)
            onlineswap = value
        End Set
    End Property
    ''' <summary>
    ''' Read from SmImgLoc and sent as iSmImgLoc with size 255.
    ''' </summary>
    Private smimgloc As String
    Public Property sdSmImgLoc() As String
        Get
            Return smimgloc
        End Get
        Set(ByVal value As String)
            smimgloc = value
        End Set
    End Property
    ''' <summary>
    ''' Read from DisableChkNo and sent as iDisableChkNo.
    ''' </summary>
    Private disableChkNo As Boolean
    Public Property sdDisableChkNo() As Boolean
        Get
            Return disableChkNo
        End Get
        Set(ByVal value As Boolean)
            disableChkNo = value
        End Set
    End Property
    ''' <summary>
    ''' ShowModel and ShowModelPO below are separate flags, saved through iShowModel and
    ''' iShowModelPO.
    ''' </summary>
    Private showmodel As Boolean
    Public Property sdShowModel() As Boolean
        Get
            Return showmodel
        End Get
        Set(ByVal value As Boolean)
            showmodel = value
        End Set
    End Property
    Private showmodelpo As Boolean
    Public Property sdShowModelPO() As Boolean
        Get
            Return showmodelpo
        End Get
        Set(ByVal value As Boolean)
            showmodelpo = value
        End Set
    End Property
    ''' <summary>
    ''' Read from ShowUnitOnly and sent as iShowUnitOnly.
    ''' </summary>
    Private showunitonly As Boolean
    Public Property sdShowUnitOnly() As Boolean
        Get
            Return showunitonly
        End Get
        Set(ByVal value As Boolean)
            showunitonly = value
        End Set
    End Property
    ''' <summary>
    ''' Read from PDLunch and sent as iPDLunch. This is separate from sdShowLunch, which maps to
    ''' TCL.
    ''' </summary>
    Private pdLunch As Boolean
    Public Property sdPDLunch() As Boolean
        Get
            Return pdLunch
        End Get
        Set(ByVal value As Boolean)
            pdLunch = value
        End Set
    End Property
    ''' <summary>
    ''' Read from CommPrint and sent as iCommPrint.
    ''' </summary>
    Private commprint As Boolean
    Public Property sdCommPrint() As Boolean
        Get
            Return commprint
        End Get
        Set(ByVal value As Boolean)
            commprint = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the column SupShrtName and saved through iSupShrtName.
    ''' </summary>
    Private shortname As Boolean
    Public Property sdShortName() As Boolean
        Get
            Return shortname
        End Get
        Set(ByVal value As Boolean)
            shortname = value
        End Set
    End Property
    ''' <summary>
    ''' Read from SerialRO. Update's argument of the same name, capitalised differently, still hides
    ''' this field, because VB names ignore case.
    ''' </summary>
    Private serialro As Boolean
    Public Property sdSerialRO() As Boolean
        Get
            Return serialro
        End Get
        Set(ByVal value As Boolean)
            serialro = value
        End Set
    End Property
    ''' <summary>
    ''' Update's argument is iIntOnInt, sent under the same name, and the column is IntOnInt.
    ''' </summary>
    Private intOnInt As Boolean
    Public Property sdIntOnInt() As Boolean
        Get
            Return intOnInt
        End Get
        Set(ByVal value As Boolean)
            intOnInt = value
        End Set
    End Property
    ''' <summary>
    ''' Read from ShowPmtDetails and sent as iShowPmtDetails.
    ''' </summary>
    Private showpmtdetails As Boolean
    Public Property sdShowPmtDetails() As Boolean
        Get
            Return showpmtdetails
        End Get
        Set(ByVal value As Boolean)
            showpmtdetails = value
        End Set
    End Property
    ''' <summary>
    ''' Update's argument for this flag is iDisableFreightPO, sent under the same name.
    ''' </summary>
    Private disableFreightPO As Boolean
    Public Property sdDisableFreightPO() As Boolean
        Get
            Return disableFreightPO
        End Get
        Set(ByVal value As Boolean)
            disableFreightPO = value
        End Set
    End Property
    ''' <summary>
    ''' Read from AutoInOrdNo and sent as iAutoInOrdNo.
    ''' </summary>
    Private autoinordno As Boolean
    Public Property sdAutoInOrdNo() As Boolean
        Get
            Return autoinordno
        End Get
        Set(ByVal value As Boolean)
            autoinordno = value
        End Set
    End Property
    ''' <summary>
    ''' A Decimal read from SrvRate and sent as iSrvRate.
    ''' </summary>
    Private srvrate As Decimal
    Public Property sdSrvRate() As Decimal
        Get
            Return srvrate
        End Get
        Set(ByVal value As Decimal)
            srvrate = value
        End Set
    End Property
    ''' <summary>
    ''' Read from DeptNS and sent as iDeptNS with size 20.
    ''' </summary>
    Private deptns As String
    Public Property sdDeptNS() As String
        Get
            Return deptns
        End Get
        Set(ByVal value As String)
            deptns = value
        End Set
    End Property
    ''' <summary>
    ''' Read from POUoM and sent as iPOUoM. Its sibling sdAltPOUoM comes much later in Update's
    ''' argument list.
    ''' </summary>
    Private POUoM As Integer
    Public Property sdPOUoM() As Integer
        Get
            Return POUoM
        End Get
        Set(ByVal value As Integer)
            POUoM = value
        End Set
    End Property
    ''' <summary>
    ''' A plain public field with no property. GetSingleItem fills it, and Update takes it as
    ''' iModelNoOverSKU.
    ''' </summary>
    Public ModelNoOverSKU As Boolean
    ''' <summary>
    ''' Read from the column POAltUOM. Update's matching argument is iPOAltUOM.
    ''' </summary>
    Private altpouom As Integer
    Public Property sdAltPOUoM() As Integer
        Get
            Return altpouom
        End Get
        Set(ByVal value As Integer)
            altpouom = value
        End Set
    End Property

    ''' <summary>
    ''' Read from AltDG and passed through the argument ialtdg to iAltDG with size 20.
    ''' </summary>
    Private altdg As String
    Public Property sdAltDG() As String
        Get
            Return altdg
        End Get
        Set(ByVal value As String)
            altdg = value
        End Set
    End Property
    ''' <summary>
    ''' The ten strings sdP1 to sdP10 come from the columns P1 to P10 and go out as iP1 to iP10,
    ''' each with size 15. Update takes them as ip1 to ip10, in order.
    ''' </summary>
    Private p1 As String
    Public Property sdP1() As String
        Get
            Return p1
        End Get
        Set(ByVal value As String)
            p1 = value
        End Set
    End Property
    Private p2 As String
    Public Property sdP2() As String
        Get
            Return p2
        End Get
        Set(ByVal value As String)
            p2 = value
        End Set
    End Property
    Private p3 As String
    Public Property sdP3() As String
        Get
            Return p3
        End Get
        Set(ByVal value As String)
            p3 = value
        End Set
    End Property
    Private p4 As String
    Public Property sdP4() As String
        Get
            Return p4
        End Get
        Set(ByVal value As String)
            p4 = value
        End Set
    End Property
    Private p5 As String
    Public Property sdP5() As String
        Get
            Return p5
        End Get
        Set(ByVal value As String)
            p5 = value
        End Set
    End Property
    Private p6 As String
    Public Property sdP6() As String
        Get
            Return p6
        End Get
        Set(ByVal value As String)
            p6 = value
        End Set
    End Property
    Private p7 As String
    Public Property sdP7() As String
        Get
            Return p7
        End Get
        Set(ByVal value As String)
            p7 = value
        End Set
    End Property
    Private p8 As String
    Public Property sdP8() As String
        Get
            Return p8
        End Get
        Set(ByVal value As String)
            p8 = value
        End Set
    End Property
    Private p9 As String
    Public Property sdP9() As String
        Get
            Return p9
        End Get
        Set(ByVal value As String)
            p9 = value
        End Set
    End Property
    Private p10 As String
    Public Property sdP10() As String
        Get
            Return p10
        End Get
        Set(ByVal value As String)
            p10 = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the column TCB and saved through iTCB. The lunch, dinner, department and bank
    ''' flags below follow the same TC naming.
    ''' </summary>
    Private showbreak As Boolean
    Public Property sdShowBreak() As Boolean
        Get
            Return showbreak
        End Get
        Set(ByVal value As Boolean)
            showbreak = value
        End Set
    End Property
    Private showlunch As Boolean
    Public Property sdShowLunch() As Boolean
        Get
            Return showlunch
        End Get
        Set(ByVal value As Boolean)
            showlunch = value
        End Set
    End Property
    Private showdinner As Boolean
    Public Property sdShowDinner() As Boolean
        Get
            Return showdinner
        End Get
        Set(ByVal value As Boolean)
            showdinner = value
        End Set
    End Property
    Private showdept As Boolean
    Public Property sdShowDept() As Boolean
        Get
            Return showdept
        End Get
        Set(ByVal value As Boolean)
            showdept = value
        End Set
    End Property
    Private showbank As Boolean
    Public Property sdShowBank() As Boolean
        Get
            Return showbank
        End Get
        Set(ByVal value As Boolean)
            showbank = value
        End Set
    End Property

    ''' <summary>
    ''' Read from AltAPDte and sent as iAltAPDte.
    ''' </summary>
    Private altapdte As Boolean
    Public Property sdAltAPDte() As Boolean
        Get
            Return altapdte
        End Get
        Set(ByVal value As Boolean)
            altapdte = value
        End Set
    End Property

    ''' <summary>
    ''' Read from DisSKULoad and sent as iDisSKULoad.
    ''' </summary>
    Private disskuload As Boolean
    Public Property sdDisSKULoad() As Boolean
        Get
            Return disskuload
        End Get
        Set(ByVal value As Boolean)
            disskuload = value
        End Set
    End Property

    ''' <summary>
    ''' These public fields have no property wrapper. GetSingleItem fills them, and Update takes
    ''' each back as an argument.
    ''' </summary>
    Public CommittShipQty As Boolean

    Public ScanPOZero As Boolean

    Public CustomRO As Boolean
    Public VehicleMaintenance As Boolean
    ''' <summary>
    ''' Update sends this as a VarChar of size 2.
    ''' </summary>
    Public DefaultMileage As String
    ''' <summary>
    ''' Read from TSSnap and passed through the argument itssnap to iTSSnap.
    ''' </summary>
    Private TSSnap As Boolean
    Public Property sdTSSnap() As Boolean
        Get
            Return TSSnap
        End Get
        Set(ByVal value As Boolean)
            TSSnap = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the column EnforceMaxDis and saved through iEnforceMaxDis. The level below is read
    ''' from MaxDis and saved through iMaxDis.
    ''' </summary>
    Private maxdis As Boolean
    Public Property sdMaxDis() As Boolean
        Get
            Return maxdis
        End Get
        Set(ByVal value As Boolean)
            maxdis = value
        End Set
    End Property

    ''' <summary>
    ''' Sent as the Int24 parameter iMaxDis, so only levels within Int24's range reach the procedure
    ''' intact.
    ''' </summary>
    Private maxdislevel As Integer
    Public Property sdMaxDisLevel() As Integer
        Get
            Return maxdislevel
        End Get
        Set(ByVal value As Integer)
            maxdislevel = value
        End Set
    End Property

    ''' <summary>
    ''' Only GetSingleItemPromo loads this and only UpdatePromo saves it. An object from
    ''' GetSingleItem leaves it False.
    ''' </summary>
    Private promolink As Boolean
    Public Property sdPromoLink() As Boolean
        Get
            Return promolink
        End Get
        Set(ByVal value As Boolean)
            promolink = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the column PercentPrice1 and saved through iGM1. gm2 to gm5 follow the same
    ''' numbering.
    ''' </summary>
    Private gm1 As Decimal
    Public Property sdGM1() As Decimal
        Get
            Return gm1
        End Get
        Set(ByVal value As Decimal)
            gm1 = value
        End Set
    End Property

    Private gm2 As Decimal
    Public Property sdGM2() As Decimal
        Get
            Return gm2
        End Get
        Set(ByVal value As Decimal)
            gm2 = value
        End Set
    End Property

    Private gm3 As Decimal
    Public Property sdGM3() As Decimal
        Get
            Return gm3
        End Get
        Set(ByVal value As Decimal)
            gm3 = value
        End Set
    End Property

    Private gm4 As Decimal
    Public Property sdGM4() As Decimal
        Get
            Return gm4
        End Get
        Set(ByVal value As Decimal)
            gm4 = value
        End Set
    End Property

    Private gm5 As Decimal
    Public Property sdGM5() As Decimal
        Get
            Return gm5
        End Get
        Set(ByVal value As Decimal)
            gm5 = value
        End Set
    End Property

    ''' <summary>
    ''' Read from DisOvSh and sent as iDisOvSh.
    ''' </summary>
    Private disovsh As Boolean
    Public Property sdDisOvSh() As Boolean
        Get
            Return disovsh
        End Get
        Set(ByVal value As Boolean)
            disovsh = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the column RmdDays and saved through the parameter iDays.
    ''' </summary>
    Private rmddays As Integer
    Public Property sdRmdDays() As Integer
        Get
            Return rmddays
        End Get
        Set(ByVal value As Integer)
            rmddays = value
        End Set
    End Property
    ''' <summary>
    ''' Sent as iImgLocWM with size 15, much smaller than the 255 used for iImgLoc and iSmImgLoc.
    ''' </summary>
    Private imglocwm As String
    Public Property sdImgLocWM() As String
        Get
            Return imglocwm
        End Get
        Set(ByVal value As String)
            imglocwm = value
        End Set
    End Property
    ''' <summary>
    ''' Read from InvBuyer and sent as iInvBuyer.
    ''' </summary>
    Private invbuyer As Boolean
    Public Property sdInvBuyer() As Boolean
        Get
            Return invbuyer
        End Get
        Set(ByVal value As Boolean)
            invbuyer = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the column ShowShp and saved through iShowShp.
    ''' </summary>
    Private shipper As Boolean
    Public Property sdShipper() As Boolean
        Get
            Return shipper
        End Get
        Set(ByVal value As Boolean)
            shipper = value
        End Set
    End Property
    ''' <summary>
    ''' ShowRP and HideRNo below map to iShowRP and iHideRNo.
    ''' </summary>
    Private showrp As Boolean
    Public Property sdShowRP() As Boolean
        Get
            Return showrp
        End Get
        Set(ByVal value As Boolean)
            showrp = value
        End Set
    End Property
    Private hiderno As Boolean
    Public Property sdHideRNo() As Boolean
        Get
            Return hiderno
        End Get
        Set(ByVal value As Boolean)
            hiderno = value
        End Set
    End Property
    ''' <summary>
    ''' Read from CSITitle and sent as iCSITitle with size 45.
    ''' </summary>
    Private csititle As String
    Public Property sdCSITitle() As String
        Get
            Return csititle
        End Get
        Set(ByVal value As String)
            csititle = value
        End Set
    End Property

    ''' <summary>
    ''' GetSingleItem and GetTikTag fill this field. Update does not send it.
    ''' </summary>
    Public TikTag As String

    ''' <summary>
    ''' FBSnapIn and FBGrSlip below are read from columns of the same names and saved through
    ''' iFBSnapIn and iFBGrSlip.
    ''' </summary>
    Private fbsnapin As Boolean
    Public Property sdFBSnapIn() As Boolean
        Get
            Return fbsnapin
        End Get
        Set(ByVal value As Boolean)
            fbsnapin = value
        End Set
    End Property

    Private fbgrslip As Boolean
    Public Property sdFBGrSlip() As Boolean
        Get
            Return fbgrslip
        End Get
        Set(ByVal value As Boolean)
            fbgrslip = value
        End Set
    End Property
    ''' <summary>
    ''' Update takes each of these as an argument, except Franchise, whose value it reads from this
    ''' field.
    ''' </summary>
    Public UpdateKitPricing As Boolean

    Public POMod As Boolean

    ''' <summary>
    ''' GetSingleItem and GetSingleItemUOMDis load this, and only UpdateUOMDis saves it.
    ''' </summary>
    Public UomDis As Boolean

    ''' <summary>
    ''' Filled from the column CStore and sent from the argument iCStore, in the argument list just
    ''' before the Franchise value.
    ''' </summary>
    Public cstore As Boolean

    ''' <summary>
    ''' Update writes this field's current value as iFranchise. No argument carries it, so set it
    ''' before saving.
    ''' </summary>
    Public Franchise As Boolean

    ''' <summary>
    ''' PromosP1Only and NoPromosOnCharges are read from columns of their own names and sent through
    ''' iPromosP1Only and iNoPromosOnCharges.
    ''' </summary>
    Public PromosP1Only As Boolean
    Public NoPromosOnCharges As Boolean

    ''' <summary>
    ''' The only Integer among these public fields. It is read with the helper's Int conversion and
    ''' sent as the Int24 parameter iSrvBanner.
    ''' </summary>
    Public SrvBanner As Integer

    ''' <summary>
    ''' PresetComm and PunchClub below are read from columns of the same names and sent through
    ''' iPresetComm and iPunchClub.
    ''' </summary>
    Public PresetComm As Boolean

    ''' <summary>
    ''' Only GetEmlPkg fills this and only UpdateEmlPkg saves it, so an object returned by
    ''' GetSingleItem reports False here.
    ''' </summary>
    Private emlpkg As Boolean

    Public Property sdEmlPkg() As Boolean
        Get
            Return emlpkg
        End Get
        Set(ByVal value As Boolean)
            emlpkg = value
        End Set
    End Property

    Public PunchClub As Boolean

    ''' <summary>
    ''' GetSingleItem sets this field directly rather than through sdNoEmailBody. Update sends its
    ''' argument iNoEmailBody.
    ''' </summary>
    Private noemailbody As Boolean
    Public Property sdNoEmailBody() As Boolean
        Get
            Return noemailbody
        End Get
        Set(ByVal value As Boolean)
            noemailbody = value
        End Set
    End Property

    ''' <summary>
    ''' Only GetSingleItemRTUP fills this, and only UpdateRTUP saves it.
    ''' </summary>
    Public rtup As String

    ''' <summary>
    ''' The three Integers read from RTCI, RTCO and RTCTC go out as the Int24 parameters iRTCI,
    ''' iRTCO and iRTCTC, the last three arguments of Update.
    ''' </summary>
    Private rtci As Integer
    Public Property sdRTCI() As Integer
        Get
            Return rtci
        End Get
        Set(ByVal value As Integer)
            rtci = value
        End Set
    End Property

    Private rtco As Integer
    Public Property sdRTCO() As Integer
        Get
            Return rtco
        End Get
        Set(ByVal value As Integer)
            rtco = value
        End Set
    End Property

    Private rtctc As Integer
    Public Property sdRTCTC() As Integer
        Get
            Return rtctc
        End Get
        Set(ByVal value As Integer)
            rtctc = value
        End Set
    End Property

#Region "Update SystemDefaults"
    ''' <summary>
    ''' Saves the general settings in one call to usp_UpdateSysDefaults. The arguments are written,
    ''' not this object's properties: the argument names hide the backing fields, so the instance
    ''' does not change. Reload with GetSingleItem to see the saved state. The arguments are
    ''' positional and many share a type, so a caller must follow this signature's order exactly.
    ''' Two swapped Booleans still compile and save each value under the other flag. The promo
    ''' group, the filtered pair, the UoM display flag, the e-mail package flag and RTUP are saved
    ''' by their own methods below.
    ''' </summary>
    Public Sub Update(ByVal mailingAddressForCharge As Boolean, ByVal mailingAddressForCC As Boolean,
                      ByVal customerCity As String, ByVal customerProv As String,
                      ByVal customerOnMailingList As Boolean, ByVal acceptChkDefaults As Boolean,
                      ByVal customerFinanceCharges As Boolean, ByVal financeCharges As Decimal,
                      ByVal financeChargesAfterGrace As Decimal,
                      ByVal barcode As Boolean,
                      ByVal autopriceByMargin As Boolean, ByVal promptForPricePORec As Boolean, ByVal modifyMarginPORec As Boolean,
                      ByVal shipViaOnPO As Boolean, ByVal termsOnPO As Boolean, ByVal supplierCity As String, ByVal supplierProv As String,
                      ByVal techTracking As Boolean, ByVal centCode As Decimal, ByVal juggle As Boolean, ByVal CFee As Boolean, ByVal requireDC As Boolean,
                      ByVal mbrSKU As String, ByVal mbrSKURenewal As String, ByVal lokSKU As String, ByVal supressLok As Boolean,
                      ByVal houseButtonName As String, ByVal managerButtonName As String, ByVal enableRO As Boolean, ByVal tclOver As Integer, ByVal timer As Integer, ByVal breaks As Boolean,
                      ByVal promptOrderType As Boolean, ByVal tcSwipeLogin As Boolean, ByVal StartInvNo As Integer, ByVal tcMessage As String, ByVal showTCBanner As Boolean,
                      ByVal gcPinReq As Boolean, ByVal PresetDel1 As Decimal, ByVal PresetDel2 As Decimal, ByVal PresetDel3 As Decimal, ByVal PresetDel4 As Decimal, ByVal PresetDel5 As Decimal,
                      ByVal PresetDel6 As Decimal, ByVal PresetDel7 As Decimal, ByVal PresetDel8 As Decimal, ByVal PresetDel9 As Decimal, ByVal PresetDel10 As Decimal, ByVal priceBreakNoStock As Boolean,
                      ByVal GCDChk As Boolean, ByVal GCDigits As Integer, ByVal ACDChk As Boolean, ByVal ACDigits As Integer, ByVal POSInterval As Integer, ByVal autopostdg As Boolean,
                      ByVal prgname As String, ByVal df As String, ByVal bannerid As Integer, ByVal imgloc As String, ByVal orderbannerid As Integer, ByVal pmtbannerid As Integer, ByVal gOverride As Integer, ByVal gOverrideValue As Decimal,
                      ByVal splashpath As String, ByVal splashinterval As Integer, ByVal autoEmailInvoices As Boolean, ByVal autoEmailStatements As Boolean, ByVal statementEmailLimit As Integer, ByVal autoEmailReceipts As Boolean,
                      ByVal promptDiscTax As Boolean, ByVal showcomm As Boolean, ByVal skin As String, ByVal showAllInv As Boolean, ByVal defwh As String, ByVal crlimitord As Boolean, ByVal showCrLimit As Boolean, ByVal applycc As Boolean, ByVal iCommEnforce As Boolean,
                      ByVal tclogo As Boolean, ByVal dinner As Boolean, ByVal onlineswap As Boolean, ByVal smimgloc As String, ByVal disableChkNo As Boolean, ByVal showmodel As Boolean, ByVal showmodelpo As Boolean, ByVal showunitonly As Boolean, ByVal pdLunch As Boolean, ByVal commprint As Boolean,
                      ByVal shortname As Boolean, ByVal SerialRO As Boolean, ByVal iIntOnInt As Boolean, ByVal showpmtdetails As Boolean, ByVal iDisableFreightPO As Boolean, ByVal autoinordno As Boolean,
                      ByVal srvrate As Decimal, ByVal deptns As String, ByVal iPOUoM As Integer, ByVal iModelNoOverSKU As Boolean, ByVal ialtdg As String,
                      ByVal ip1 As String, ByVal ip2 As String, ByVal ip3 As String,
                      ByVal ip4 As String, ByVal ip5 As String, ByVal ip6 As String,
                      ByVal ip7 As String, ByVal ip8 As String, ByVal ip9 As String,
                      ByVal ip10 As String, ByVal showbreak As Boolean,
                      ByVal showlunch As Boolean, ByVal showdinner As Boolean, ByVal showdept As Boolean, ByVal showbank As Boolean, ByVal altapdte As Boolean, ByVal disskuload As Boolean, ByVal iCommittShip As Boolean, ByVal iScanPOZero As Boolean, ByVal iCustomRO As Boolean,
                      ByVal iVehicleMaintenance As Boolean, ByVal iDefaultMileage As String, ByVal itssnap As Boolean, ByVal imaxdis As Boolean, ByVal imaxdislevel As Integer, ByVal igm1 As Decimal, ByVal igm2 As Decimal, ByVal igm3 As Decimal, ByVal igm4 As Decimal, ByVal igm5 As Decimal, ByVal disovsh As Boolean, ByVal rmddays As Integer, ByVal imglocwm As String, ByVal invbuyer As Boolean,
                      ByVal shipper As Boolean, ByVal showrp As Boolean, ByVal hiderno As Boolean,
                      ByVal csititle As String, ByVal iPOAltUOM As Integer, ByVal ifbsnapin As Boolean, ByVal ifbgrslip As Boolean,
                      ByVal iUpdateKitPricing As Boolean, ByVal iPOMod As Boolean, ByVal iCStore As Boolean, ByVal iPromosP1Only As Boolean, ByVal iNoPromosOnCharges As Boolean, ByVal iSrvBanner As Integer,
                    ByVal iPresetComm As Boolean, ByVal iPunchClub As Boolean, ByVal iNoEmailBody As Boolean, ByVal iRTCI As Integer, ByVal iRTCO As Integer, ByVal iRTCTC As Integer)

        ' No argument is checked before binding. Each value is copied into its parameter as given,
        ' and the procedure receives exactly what the caller passed.
        Try
            ' The connection may still be open from an earlier call on this instance. Finally
            ' closes it in every case, so each method leaves it closed.
            If conn.State = ConnectionState.Closed Then conn.Open()
            ' Both CommandType and CommandText are set on every call, because the same command
            ' object also serves the other save methods and GetDataSet, which each set their own
            ' procedure name.
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_UpdateSysDefaults"
            ' Assigned each time because the command is shared. It is always this instance's own
            ' connection.
            cmd.Connection = conn
            ' Every method on this instance reuses the same command object. The parameters left
            ' from the previous call must be removed before new ones are added, or the call would
            ' carry stale and duplicate names.
            cmd.Parameters.Clear()
            ' Boolean flags are bound as Int24, MySQL's MEDIUMINT, so each is sent as a number.
            ' Each name in these Add calls must match a parameter of usp_UpdateSysDefaults, and
            ' that name often differs from the property name.
            cmd.Parameters.Add("mailAddressForCharge", MySqlDbType.Int24).Value = mailingAddressForCharge
            cmd.Parameters.Add("mailAddressForCC", MySqlDbType.Int24).Value = mailingAddressForCC
            ' Both string settings for the customer are bound with a declared size, 35 for the
            ' city and 20 for the province. The supplier pair further down reuses the same two
            ' sizes.
            cmd.Parameters.Add("custCity", MySqlDbType.VarChar, 35).Value = customerCity
            cmd.Parameters.Add("custProv", MySqlDbType.VarChar, 20).Value = customerProv
            cmd.Parameters.Add("custOnMailingList", MySqlDbType.Int24).Value = customerOnMailingList
            cmd.Parameters.Add("acceptChksDef", MySqlDbType.Int24).Value = acceptChkDefaults
            cmd.Parameters.Add("custFinanceCharge", MySqlDbType.Int24).Value = customerFinanceCharges
            ' The two finance amounts are Decimal parameters with no precision or scale declared
            ' here, so the procedure's own parameter types decide how they are stored.
            cmd.Parameters.Add("financeCharge", MySqlDbType.Decimal).Value = financeCharges
            cmd.Parameters.Add("financeChargeAfterGrace", MySqlDbType.Decimal).Value = financeChargesAfterGrace
            cmd.Parameters.Add("barcode", MySqlDbType.Int24).Value = barcode
            cmd.Parameters.Add("autopriceByMargin", MySqlDbType.Int24).Value = autopriceByMargin
            cmd.Parameters.Add("promptForPricePORec", MySqlDbType.Int24).Value = promptForPricePORec
            cmd.Parameters.Add("modifyMarginPORec", MySqlDbType.Int24).Value = modifyMarginPORec
            cmd.Parameters.Add("shipviaOnPO", MySqlDbType.Int24).Value = shipViaOnPO
            cmd.Parameters.Add("termsOnPO", MySqlDbType.Int24).Value = termsOnPO
            cmd.Parameters.Add("suppCity", MySqlDbType.VarChar, 35).Value = supplierCity
            cmd.Parameters.Add("suppProv", MySqlDbType.VarChar, 20).Value = supplierProv
            cmd.Parameters.Add("techTracking", MySqlDbType.Int24).Value = techTracking
            cmd.Parameters.Add("centcode", MySqlDbType.Decimal).Value = centCode
            cmd.Parameters.Add("juggle", MySqlDbType.Int24).Value = juggle
            cmd.Parameters.Add("cfee", MySqlDbType.Int24).Value = CFee
            cmd.Parameters.Add("requireDC", MySqlDbType.Int24).Value = requireDC
            ' All three SKU strings share size 18, and the membership and lock SKUs are bound next
            ' to each other in argument order.
            cmd.Parameters.Add("mbrsku", MySqlDbType.VarChar, 18).Value = mbrSKU
            cmd.Parameters.Add("MbrSKURenewal", MySqlDbType.VarChar, 18).Value = mbrSKURenewal
            cmd.Parameters.Add("loksku", MySqlDbType.VarChar, 18).Value = lokSKU
            cmd.Parameters.Add("supressLOK", MySqlDbType.Int24).Value = supressLok
            ' Both button names are limited to size 12 in their parameter declarations.
            cmd.Parameters.Add("houseButtonName", MySqlDbType.VarChar, 12).Value = houseButtonName
            cmd.Parameters.Add("managerButtonName", MySqlDbType.VarChar, 12).Value = managerButtonName
            cmd.Parameters.Add("enableRO", MySqlDbType.Int24).Value = enableRO
            ' tclOver and timer are adjacent Integer arguments. GetSingleItem reads them the other
            ' way round, TCTimer first, so a caller copying values in read order must still pass
            ' tclOver before timer.
            cmd.Parameters.Add("tclover", MySqlDbType.Int24).Value = tclOver
            cmd.Parameters.Add("timer", MySqlDbType.Int24).Value = timer
            ' breaks goes to breaksAllowed and is read back from the column Breaks.
            cmd.Parameters.Add("breaksAllowed", MySqlDbType.Int24).Value = breaks
            cmd.Parameters.Add("iPromptOrderType", MySqlDbType.Int24).Value = promptOrderType
            cmd.Parameters.Add("iTCSwipeLogin", MySqlDbType.Int24).Value = tcSwipeLogin
            ' StartInvNo and the other Integer settings are bound as Int24. That type's range is
            ' -8,388,608 to 8,388,607, narrower than a .NET Integer.
            cmd.Parameters.Add("StartInvNo", MySqlDbType.Int24).Value = StartInvNo
            ' Size 500 is the widest string parameter in this call.
            cmd.Parameters.Add("iTCMessage", MySqlDbType.VarChar, 500).Value = tcMessage
            cmd.Parameters.Add("iShowTCBanner", MySqlDbType.Int24).Value = showTCBanner
            cmd.Parameters.Add("iGCPinReq", MySqlDbType.Int24).Value = gcPinReq
            ' The ten presets pass straight through: argument PresetDelN feeds iPresetDelN for N
            ' from 1 to 10.
            cmd.Parameters.Add("iPresetDel1", MySqlDbType.Decimal).Value = PresetDel1
            cmd.Parameters.Add("iPresetDel2", MySqlDbType.Decimal).Value = PresetDel2
            cmd.Parameters.Add("iPresetDel3", MySqlDbType.Decimal).Value = PresetDel3
            cmd.Parameters.Add("iPresetDel4", MySqlDbType.Decimal).Value = PresetDel4
            cmd.Parameters.Add("iPresetDel5", MySqlDbType.Decimal).Value = PresetDel5
            cmd.Parameters.Add("iPresetDel6", MySqlDbType.Decimal).Value = PresetDel6
            cmd.Parameters.Add("iPresetDel7", MySqlDbType.Decimal).Value = PresetDel7
            cmd.Parameters.Add("iPresetDel8", MySqlDbType.Decimal).Value = PresetDel8
            cmd.Parameters.Add("iPresetDel9", MySqlDbType.Decimal).Value = PresetDel9
            cmd.Parameters.Add("iPresetDel10", MySqlDbType.Decimal).Value = PresetDel10
            cmd.Parameters.Add("iPriceBreakNoStock", MySqlDbType.Int24).Value = priceBreakNoStock
            ' Each check flag is followed by its Integer: GCDChk then GCDigits, ACDChk then
            ' ACDigits, all four bound as Int24.
            cmd.Parameters.Add("iGCDChk", MySqlDbType.Int24).Value = GCDChk
            cmd.Parameters.Add("iGCDigits", MySqlDbType.Int24).Value = GCDigits
            cmd.Parameters.Add("iACDChk", MySqlDbType.Int24).Value = ACDChk
            cmd.Parameters.Add("iACDigits", MySqlDbType.Int24).Value = ACDigits
            cmd.Parameters.Add("iPOSInterval", MySqlDbType.Int24).Value = POSInterval
            cmd.Parameters.Add("iAutoPostDG", MySqlDbType.Int24).Value = autopostdg
            ' The program name goes out with size 25 and the DF string with size 8.
            cmd.Parameters.Add("iPrgName", MySqlDbType.VarChar, 25).Value = prgname
            cmd.Parameters.Add("iDF", MySqlDbType.VarChar, 8).Value = df
            cmd.Parameters.Add("iBannerID", MySqlDbType.Int24).Value = bannerid
            cmd.Parameters.Add("iImgLoc", MySqlDbType.VarChar, 255).Value = imgloc
            cmd.Parameters.Add("iOrderBannerID", MySqlDbType.Int24).Value = orderbannerid
            cmd.Parameters.Add("iPmtBannerID", MySqlDbType.Int24).Value = pmtbannerid
            ' gOverride and gOverrideValue carry the values read back into sdARGraceOverride and
            ' sdARGraceOverrideValue.
            cmd.Parameters.Add("iARGraceOverride", MySqlDbType.Int24).Value = gOverride
            cmd.Parameters.Add("iARGraceOverrideValue", MySqlDbType.Decimal).Value = gOverrideValue
            cmd.Parameters.Add("iSplashPath", MySqlDbType.VarChar, 255).Value = splashpath
            cmd.Parameters.Add("iSplashInterval", MySqlDbType.Int24).Value = splashinterval
            ' The arguments are named autoEmail, the parameters iAutoSend. The statement limit
            ' between them is an Integer bound as Int24.
            cmd.Parameters.Add("iAutoSendInvoices", MySqlDbType.Int24).Value = autoEmailInvoices
            cmd.Parameters.Add("iAutoSendStatements", MySqlDbType.Int24).Value = autoEmailStatements
            cmd.Parameters.Add("iStatementEmailLimit", MySqlDbType.Int24).Value = statementEmailLimit
            cmd.Parameters.Add("iAutoSendReceipts", MySqlDbType.Int24).Value = autoEmailReceipts
            cmd.Parameters.Add("iPromptDiscountTax", MySqlDbType.Int24).Value = promptDiscTax
            cmd.Parameters.Add("iShowComm", MySqlDbType.Int24).Value = showcomm
            cmd.Parameters.Add("iSkin", MySqlDbType.VarChar, 10).Value = skin
            cmd.Parameters.Add("iShowAllInventory", MySqlDbType.Int24).Value = showAllInv
            ' The default warehouse string goes out with size 25.
            cmd.Parameters.Add("iWH", MySqlDbType.VarChar, 25).Value = defwh
            cmd.Parameters.Add("iChkCrLimitOrd", MySqlDbType.Int24).Value = crlimitord
            cmd.Parameters.Add("iShowCrLimit", MySqlDbType.Int24).Value = showCrLimit
            cmd.Parameters.Add("iApplyCC", MySqlDbType.Int24).Value = applycc
            ' The argument iCommEnforce has no matching field name, so the parameter value comes
            ' from the argument and the field commEnforce is not read.
            cmd.Parameters.Add("iCommEnforce", MySqlDbType.Int24).Value = iCommEnforce
            cmd.Parameters.Add("iTCLogo", MySqlDbType.Int24).Value = tclogo
            ' dinner feeds iDinner and comes back from the column Dinner. It is not the TC dinner
            ' flag, which goes out later as iTCD.
            cmd.Parameters.Add("iDinner", MySqlDbType.Int24).Value = dinner
            cmd.Parameters.Add("iOnlineswap", MySqlDbType.Int24).Value = onlineswap
            cmd.Parameters.Add("iSmImgLoc", MySqlDbType.VarChar, 255).Value = smimgloc
            cmd.Parameters.Add("iDisableChkNo", MySqlDbType.Int24).Value = disableChkNo
            cmd.Parameters.Add("iShowModel", MySqlDbType.Int24).Value = showmodel
            cmd.Parameters.Add("iShowModelPO", MySqlDbType.Int24).Value = showmodelpo
            cmd.Parameters.Add("iShowUnitOnly", MySqlDbType.Int24).Value = showunitonly
            ' pdLunch feeds iPDLunch. The TC lunch flag is a different setting, sent later as
            ' iTCL.
            cmd.Parameters.Add("iPDLunch", MySqlDbType.Int24).Value = pdLunch
            cmd.Parameters.Add("iCommPrint", MySqlDbType.Int24).Value = commprint
            cmd.Parameters.Add("iSupShrtName", MySqlDbType.Int24).Value = shortname
            cmd.Parameters.Add("iSerialRO", MySqlDbType.Int24).Value = SerialRO
            cmd.Parameters.Add("iIntOnInt", MySqlDbType.Int24).Value = iIntOnInt
            cmd.Parameters.Add("iShowPmtDetails", MySqlDbType.Int24).Value = showpmtdetails
            cmd.Parameters.Add("iDisableFreightPO", MySqlDbType.Int24).Value = iDisableFreightPO
            cmd.Parameters.Add("iAutoInOrdNo", MySqlDbType.Int24).Value = autoinordno
            ' The service rate is a Decimal parameter, and the department string that follows has
            ' size 20.
            cmd.Parameters.Add("iSrvRate", MySqlDbType.Decimal).Value = srvrate
            cmd.Parameters.Add("iDeptNS", MySqlDbType.VarChar, 20).Value = deptns
            cmd.Parameters.Add("iPOUoM", MySqlDbType.Int24).Value = iPOUoM
            ' iModelNoOverSKU carries the value for the public field ModelNoOverSKU.
            cmd.Parameters.Add("iModelNoOverSKU", MySqlDbType.Int24).Value = iModelNoOverSKU
            cmd.Parameters.Add("iAltDG", MySqlDbType.VarChar, 20).Value = ialtdg
            ' The ten P strings are each bound with size 15, in order iP1 to iP10.
            cmd.Parameters.Add("iP1", MySqlDbType.VarChar, 15).Value = ip1
            cmd.Parameters.Add("iP2", MySqlDbType.VarChar, 15).Value = ip2
            cmd.Parameters.Add("iP3", MySqlDbType.VarChar, 15).Value = ip3
            cmd.Parameters.Add("iP4", MySqlDbType.VarChar, 15).Value = ip4
            cmd.Parameters.Add("iP5", MySqlDbType.VarChar, 15).Value = ip5
            cmd.Parameters.Add("iP6", MySqlDbType.VarChar, 15).Value = ip6
            cmd.Parameters.Add("iP7", MySqlDbType.VarChar, 15).Value = ip7
            cmd.Parameters.Add("iP8", MySqlDbType.VarChar, 15).Value = ip8
            cmd.Parameters.Add("iP9", MySqlDbType.VarChar, 15).Value = ip9
            cmd.Parameters.Add("iP10", MySqlDbType.VarChar, 15).Value = ip10
            ' The flags are added here in the order lunch, dinner, break. The signature takes
            ' showbreak before showlunch. Each value is tied to its parameter by name, so the
            ' order of these Add calls does not matter to the procedure.
            cmd.Parameters.Add("iTCL", MySqlDbType.Int24).Value = showlunch
            cmd.Parameters.Add("iTCD", MySqlDbType.Int24).Value = showdinner
            cmd.Parameters.Add("iTCB", MySqlDbType.Int24).Value = showbreak
            cmd.Parameters.Add("iTCDept", MySqlDbType.Int24).Value = showdept
            cmd.Parameters.Add("iTCBnk", MySqlDbType.Int24).Value = showbank
            cmd.Parameters.Add("iAltAPDte", MySqlDbType.Int24).Value = altapdte
            cmd.Parameters.Add("iDisSKULoad", MySqlDbType.Int24).Value = disskuload
            ' The argument iCommittShip feeds the parameter iCommittShipQty, the name
            ' GetSingleItem also reads back as a column.
            cmd.Parameters.Add("iCommittShipQty", MySqlDbType.Int24).Value = iCommittShip
            cmd.Parameters.Add("iScanPOZero", MySqlDbType.Int24).Value = iScanPOZero
            cmd.Parameters.Add("iCustomRO", MySqlDbType.Int24).Value = iCustomRO
            cmd.Parameters.Add("iVehicleMaintenance", MySqlDbType.Int24).Value = iVehicleMaintenance
            ' Declared with size 2, matching the DefaultMileage field's note.
            cmd.Parameters.Add("iDefaultMileage", MySqlDbType.VarChar, 2).Value = iDefaultMileage
            cmd.Parameters.Add("iTSSnap", MySqlDbType.Int24).Value = itssnap
            ' imaxdis is the enforce flag and imaxdislevel the level. Both go out as Int24, one
            ' from a Boolean and one from an Integer.
            cmd.Parameters.Add("iEnforceMaxDis", MySqlDbType.Int24).Value = imaxdis
            cmd.Parameters.Add("iMaxDis", MySqlDbType.Int24).Value = imaxdislevel
            ' The five margin Decimals go out as iGM1 to iGM5 and come back from PercentPrice1 to
            ' PercentPrice5.
            cmd.Parameters.Add("iGM1", MySqlDbType.Decimal).Value = igm1
            cmd.Parameters.Add("iGM2", MySqlDbType.Decimal).Value = igm2
            cmd.Parameters.Add("iGM3", MySqlDbType.Decimal).Value = igm3
            cmd.Parameters.Add("iGM4", MySqlDbType.Decimal).Value = igm4
            cmd.Parameters.Add("iGM5", MySqlDbType.Decimal).Value = igm5
            cmd.Parameters.Add("iDisOvSh", MySqlDbType.Int24).Value = disovsh
            ' rmddays goes to the parameter iDays and is read back from the column RmdDays.
            cmd.Parameters.Add("iDays", MySqlDbType.Int24).Value = rmddays
            ' The watermark image location gets size 15, unlike the 255 used for the other image
            ' paths.
            cmd.Parameters.Add("iImgLocWM", MySqlDbType.VarChar, 15).Value = imglocwm
            cmd.Parameters.Add("iInvBuyer", MySqlDbType.Int24).Value = invbuyer
            cmd.Parameters.Add("iShowShp", MySqlDbType.Int24).Value = shipper
            cmd.Parameters.Add("iShowRP", MySqlDbType.Int24).Value = showrp
            cmd.Parameters.Add("iHideRNo", MySqlDbType.Int24).Value = hiderno
            ' The title string goes out with size 45.
            cmd.Parameters.Add("iCSITitle", MySqlDbType.VarChar, 45).Value = csititle
            ' iPOAltUOM is bound here, far from iPOUoM, matching its late place in the signature.
            cmd.Parameters.Add("iPOAltUOM", MySqlDbType.Int24).Value = iPOAltUOM
            cmd.Parameters.Add("iFBSnapIn", MySqlDbType.Int24).Value = ifbsnapin
            cmd.Parameters.Add("iFBGrSlip", MySqlDbType.Int24).Value = ifbgrslip
            cmd.Parameters.Add("iUpdateKitPricing", MySqlDbType.Int24).Value = iUpdateKitPricing
            cmd.Parameters.Add("iPOMod", MySqlDbType.Int24).Value = iPOMod
            cmd.Parameters.Add("iCStore", MySqlDbType.Int24).Value = iCStore
            ' No argument carries Franchise. The value saved here is this object's own Franchise
            ' field, so set it on the instance before calling Update, or whatever the field holds
            ' at that moment is written.
            cmd.Parameters.Add("iFranchise", MySqlDbType.Int24).Value = Franchise
            cmd.Parameters.Add("iPromosP1Only", MySqlDbType.Int24).Value = iPromosP1Only
            cmd.Parameters.Add("iNoPromosOnCharges", MySqlDbType.Int24).Value = iNoPromosOnCharges
            ' The banner number is the only Integer among the public-field settings in this group.
            cmd.Parameters.Add("iSrvBanner", MySqlDbType.Int24).Value = iSrvBanner
            cmd.Parameters.Add("iPresetComm", MySqlDbType.Int24).Value = iPresetComm
            cmd.Parameters.Add("iPunchClub", MySqlDbType.Int24).Value = iPunchClub
            cmd.Parameters.Add("iNoEmailBody", MySqlDbType.Int24).Value = iNoEmailBody
            ' The three RT Integers are bound last, in the same order as the signature's final
            ' arguments.
            cmd.Parameters.Add("iRTCI", MySqlDbType.Int24).Value = iRTCI
            cmd.Parameters.Add("iRTCO", MySqlDbType.Int24).Value = iRTCO
            cmd.Parameters.Add("iRTCTC", MySqlDbType.Int24).Value = iRTCTC

            ' ExecuteScalar only runs the procedure. Any value it returns is discarded.
            cmd.ExecuteScalar()
        Catch ex As System.Exception
            ' Any failure, including one while opening the connection, reaches the caller. The
            ' Finally block still closes the connection first.
            Throw ex
        Finally
            ' Closing here returns the shared connection to the closed state that the next method
            ' checks before opening it.
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the promo swipe group through usp_UpdateSysDefaultsPromo. These are the fields
    ''' GetSingleItemPromo reads back. Path and size mode are also sent by UpdateFiltered.
    ''' </summary>
    Public Sub UpdatePromo(ByVal PromoSwipeWelcomeTextReady As String,
                                    ByVal PromoSwipeWelcomeTextClosed As String,
                                    ByVal PromoSwipeTextComplete As String,
                                    ByVal timerinterval As Integer,
                                    ByVal labelinterval As Integer,
                                    ByVal logointerval As Integer,
                                    ByVal PDChk As Boolean,
                                    ByVal PDigits As Integer,
                                    ByVal path As String,
                                    ByVal sizemode As String,
                                    ByVal mask As Boolean,
                                    ByVal singleswipe As Boolean,
                                    ByVal swipeinterval As Integer,
                                    ByVal ShowWinViaSwipe As Boolean,
                                    ByVal promolistvisible As Boolean,
                                    ByVal promolistlbl As String,
                                    ByVal promolink As Boolean)
        ' Follows the same open, clear, bind, execute and close sequence as Update, on the same
        ' shared command.
        Try
            ' An open connection is reused and a closed one opened; Finally below closes it either
            ' way.
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_UpdateSysDefaultsPromo"
            cmd.Connection = conn
            ' Clearing first drops the parameters of whichever save method ran last on this
            ' instance.
            cmd.Parameters.Clear()
            ' Every argument of this method shares its name, ignoring case, with a field of the
            ' class, so each value bound here is the argument, and the instance's own promo
            ' settings stay unchanged.
            cmd.Parameters.Add("iPromoSwipeWelcomeTextReady", MySqlDbType.VarChar, 75).Value = PromoSwipeWelcomeTextReady
            cmd.Parameters.Add("iPromoSwipeWelcomeTextClosed", MySqlDbType.VarChar, 75).Value = PromoSwipeWelcomeTextClosed
            cmd.Parameters.Add("iPromoSwipeTextComplete", MySqlDbType.VarChar, 75).Value = PromoSwipeTextComplete
            ' The three interval arguments feed iTimerInterval, ilabelInterval and iLogoInterval,
            ' read back from TimerInterval, LabelInterval and LogoInterval.
            cmd.Parameters.Add("iTimerInterval", MySqlDbType.Int24).Value = timerinterval
            cmd.Parameters.Add("ilabelInterval", MySqlDbType.Int24).Value = labelinterval
            cmd.Parameters.Add("iLogoInterval", MySqlDbType.Int24).Value = logointerval
            ' PDChk and PDigits are saved only here. Update has no argument for either.
            cmd.Parameters.Add("iPDChk", MySqlDbType.Int24).Value = PDChk
            cmd.Parameters.Add("iPDigits", MySqlDbType.Int24).Value = PDigits
            ' Path and size mode use the same sizes, 75 and 12, as in UpdateFiltered.
            cmd.Parameters.Add("iPath", MySqlDbType.VarChar, 75).Value = path
            cmd.Parameters.Add("iSizeMode", MySqlDbType.VarChar, 12).Value = sizemode
            cmd.Parameters.Add("iMask", MySqlDbType.Int24).Value = mask
            cmd.Parameters.Add("iSingleSwipe", MySqlDbType.Int24).Value = singleswipe
            cmd.Parameters.Add("iSwipeInterval", MySqlDbType.Int24).Value = swipeinterval
            cmd.Parameters.Add("iShowWinViaSwipe", MySqlDbType.Int24).Value = ShowWinViaSwipe
            cmd.Parameters.Add("iPromoListVisible", MySqlDbType.Int24).Value = promolistvisible
            ' The promo list label is limited to size 25.
            cmd.Parameters.Add("iPromoListLbl", MySqlDbType.VarChar, 25).Value = promolistlbl
            ' The only place iPromoLink is written. GetSingleItemPromo is the only getter that
            ' reads it back.
            cmd.Parameters.Add("iPromoLink", MySqlDbType.Int24).Value = promolink
            cmd.ExecuteScalar()
        Catch ex As System.Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves only the path and size mode, the pair that GetSingleItemFiltered reads back.
    ''' </summary>
    Public Sub UpdateFiltered(ByVal path As String,
                              ByVal sizemode As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_UpdateSysDefaultsFiltered"
            cmd.Connection = conn
            cmd.Parameters.Clear()
            ' Binds only path and size mode, with the same names and sizes UpdatePromo uses for
            ' them.
            cmd.Parameters.Add("iPath", MySqlDbType.VarChar, 75).Value = path
            cmd.Parameters.Add("iSizeMode", MySqlDbType.VarChar, 12).Value = sizemode
            cmd.ExecuteScalar()
        Catch ex As System.Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the UoM display flag on its own. Update does not send it, and GetSingleItem and
    ''' GetSingleItemUOMDis read it back into UomDis.
    ''' </summary>
    Public Sub UpdateUOMDis(ByVal iUOMDis As Boolean)
        ' Same open, clear, bind, execute and close sequence as the other save methods, with a
        ' single parameter.
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_UpdateSysDefaultsUOMDis"
            cmd.Connection = conn
            cmd.Parameters.Clear()
            ' The single flag is bound as Int24, like the Boolean flags in Update.
            cmd.Parameters.Add("iUOMDis", MySqlDbType.Int24).Value = iUOMDis
            cmd.ExecuteScalar()
        Catch ex As System.Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the e-mail package flag through its own procedure. Update does not send it.
    ''' </summary>
    Public Sub UpdateEmlPkg(ByVal emlpkg As Boolean)
        Try
            ' Same sequence as the other single-value save methods, on the shared command and
            ' connection.
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_UpdateSysDefaultsEmlPkg"
            cmd.Connection = conn
            cmd.Parameters.Clear()
            cmd.Parameters.Add("iEmlPkg", MySqlDbType.VarChar, 75).Value = emlpkg
            cmd.ExecuteScalar()
        Catch ex As System.Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the RTUP string on its own. GetSingleItemRTUP reads it back into the public rtup
    ''' field.
    ''' </summary>
    Public Sub UpdateRTUP(ByVal rtup As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_UpdateSysDefaultsRTUP"
            cmd.Connection = conn
            cmd.Parameters.Clear()
            ' The RTUP string goes out with size 255.
            cmd.Parameters.Add("iRTUP", MySqlDbType.VarChar, 255).Value = rtup
            cmd.ExecuteScalar()
        Catch ex As System.Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
#End Region

#Region "Gets Single Item"
    ''' <summary>
    ''' Returns a new ClsSysDefaults filled from usp_SelectSystemDefaults. This instance's
    ''' properties stay as they were, so callers must read from the returned object. Each row is
    ''' copied in turn: with several rows the last one wins, and with no rows the result keeps its
    ''' defaults of False, 0 and Nothing.
    ''' </summary>
    Public Function GetSingleItem() As ClsSysDefaults
        ' No Finally is needed here: the only database work is inside GetDataSet, which closes the
        ' connection itself.
        Try
            ' The new instance gets the same connection string, so it can save or reload on its
            ' own.
            Dim ssd As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            ' One helper instance converts every non-string column in this loop. String columns
            ' skip it and use ToString.
            Dim nullHelper As New ClsNullRowHelper
            ' GetDataSet has already filled the table and closed the connection when it returns,
            ' so the loop below reads only in-memory rows.
            ds = GetDataSet()
            ' Only the first table of the result is read. Any later result sets the procedure
            ' returns are ignored.
            For Each myDR In ds.Tables(0).Rows
                ' Each named column must exist in the result. For the columns read with the
                ' DataRow indexer, a missing name throws, and the caller gets the exception with
                ' no object returned.
                ssd.sdMailingAddressForCharge = nullHelper.Bool(myDR, "MailingAddressForCharge")
                ssd.sdMailingAddressForCC = nullHelper.Bool(myDR, "MailingAddressForCC")
                ' ToString turns a DBNull column into an empty string. When a row exists, every
                ' string setting read this way is therefore never Nothing.
                ssd.sdCustomerCity = myDR("CustomerCity").ToString
                ' The column name is spelled CutomerProv in the result, and the lookup must use
                ' that spelling.
                ssd.sdCustomerProv = myDR("CutomerProv").ToString
                ssd.sdCustomerOnMailingList = nullHelper.Bool(myDR, "CustomeronMailingList")
                ' The column is spelled AcceptChcksDefault.
                ssd.sdAcceptChkDefaults = nullHelper.Bool(myDR, "AcceptChcksDefault")
                ssd.sdCustomerFinanceCharges = nullHelper.Bool(myDR, "CustomerFinanceCharges")
                ssd.sdFinanceCharges = nullHelper.Dec(myDR, "FinanceCharges")
                ' The column is FinanceChargeAfterGrace, without the s that the property name has.
                ssd.sdFinanceChargesAfterGrace = nullHelper.Dec(myDR, "FinanceChargeAfterGrace")
                ssd.sdBarcode = nullHelper.Bool(myDR, "Barcode")
                ' The column is AutopricingByMargin, a different spelling from the property
                ' sdAutopriceByMargin.
                ssd.sdAutopriceByMargin = nullHelper.Bool(myDR, "AutopricingByMargin")
                ssd.sdPromptForPricePORec = nullHelper.Bool(myDR, "PromptForPricePORec")
                ssd.sdModifyMarginPORec = nullHelper.Bool(myDR, "ModifyMarginPORec")
                ssd.sdShipVIAOnPO = nullHelper.Bool(myDR, "ShipViaOnPO")
                ssd.sdTermsOnPO = nullHelper.Bool(myDR, "TermsOnPO")
                ssd.sdSupplierCity = myDR("SupplierCity").ToString
                ssd.sdSupplierProv = myDR("SupplierProv").ToString
                ssd.sdTechTracking = nullHelper.Bool(myDR, "TechTracking")
                ' The column name is written here in lower case as centcode.
                ssd.sdCentCode = nullHelper.Dec(myDR, "centcode")
                ssd.sdJuggle = nullHelper.Bool(myDR, "Juggle")
                ssd.sdCFee = nullHelper.Bool(myDR, "CFee")
                ssd.sdRequireDC = nullHelper.Bool(myDR, "RequireDC")
                ' The three SKU strings are read with ToString, so a DBNull SKU becomes an empty
                ' string rather than Nothing.
                ssd.sdMbrSKU = myDR("MbrSKU").ToString
                ssd.sdMbrSKURenewal = myDR("MbrSKURenewal").ToString
                ssd.sdLokSKU = myDR("LokSKU").ToString
                ssd.sdSupressLok = nullHelper.Bool(myDR, "SupressLok")
                ssd.sdHouseButtonName = myDR("HouseButtonName").ToString
                ssd.sdManagerButtonName = myDR("ManagerButtonName").ToString
                ssd.sdEnableRO = nullHelper.Bool(myDR, "EnableRO")
                ' sdTCTimer is read from the column TCTimer but saved through the parameter named
                ' timer.
                ssd.sdTCTimer = nullHelper.Int(myDR, "TCTimer")
                ssd.sdTCLOver = nullHelper.Int(myDR, "TCLOver")
                ssd.sdBreaks = nullHelper.Bool(myDR, "Breaks")
                ssd.sdPromptOrderType = nullHelper.Bool(myDR, "PromptOrderType")
                ssd.sdTCSwipeLogin = nullHelper.Bool(myDR, "TCSwipeLogin")
                ' The invoice start number comes through the helper's Int conversion into an
                ' Integer property.
                ssd.sdStartInvNo = nullHelper.Int(myDR, "StartInvNo")
                ssd.sdTCMessage = myDR("TCMessage").ToString
                ssd.sdShowTCBanner = nullHelper.Bool(myDR, "ShowTCBanner")
                ssd.sdGCPinReq = nullHelper.Bool(myDR, "GCPinReq")
                ' The ten presets are read in the same numbered order that Update sends them.
                ssd.sdPresetDel1 = nullHelper.Dec(myDR, "PresetDel1")
                ssd.sdPresetDel2 = nullHelper.Dec(myDR, "PresetDel2")
                ssd.sdPresetDel3 = nullHelper.Dec(myDR, "PresetDel3")
                ssd.sdPresetDel4 = nullHelper.Dec(myDR, "PresetDel4")
                ssd.sdPresetDel5 = nullHelper.Dec(myDR, "PresetDel5")
                ssd.sdPresetDel6 = nullHelper.Dec(myDR, "PresetDel6")
                ssd.sdPresetDel7 = nullHelper.Dec(myDR, "PresetDel7")
                ssd.sdPresetDel8 = nullHelper.Dec(myDR, "PresetDel8")
                ssd.sdPresetDel9 = nullHelper.Dec(myDR, "PresetDel9")
                ssd.sdPresetDel10 = nullHelper.Dec(myDR, "PresetDel10")
                ssd.sdPriceBreakNoStock = nullHelper.Bool(myDR, "PriceBreakNoStock")
                ssd.sdGCDChk = nullHelper.Bool(myDR, "GCDChk")
                ssd.sdGCDigits = nullHelper.Int(myDR, "GCDigits")
                ssd.sdACDChk = nullHelper.Bool(myDR, "ACDChk")
                ssd.sdACDigits = nullHelper.Int(myDR, "ACDigits")
                ssd.sdPOSInterval = nullHelper.Int(myDR, "POSInterval")
                ' The promo group is read here as well as in GetSingleItemPromo. Of that group's
                ' settings, only sdPromoLink is skipped here.
                ssd.sdpromoswipewelcometextready = myDR("PromoSwipeWelcomeTextReady").ToString
                ssd.sdpromoswipewelcometextclosed = myDR("PromoSwipeWelcomeTextClosed").ToString
                ssd.sdpromoswipetextcomplete = myDR("PromoSwipeTextComplete").ToString
                ssd.sdTimerinterval = nullHelper.Int(myDR, "TimerInterval")
                ssd.sdLabelinterval = nullHelper.Int(myDR, "LabelInterval")
                ssd.sdLogointerval = nullHelper.Int(myDR, "LogoInterval")
                ssd.sdPDChk = nullHelper.Bool(myDR, "PDChk")
                ssd.sdPDigits = nullHelper.Int(myDR, "PDigits")
                ' The same two columns that GetSingleItemFiltered reads on their own.
                ssd.sdPath = myDR("Path").ToString
                ssd.sdSizeMode = myDR("SizeMode").ToString
                ssd.sdMask = nullHelper.Bool(myDR, "Mask")
                ' From here on several columns are named differently from their properties.
                ' AccOneSw feeds sdSingleswipe, and SwipeInt feeds sdswipeinterval. When renaming,
                ' keep the select, this mapping and the update parameters in step.
                ssd.sdSingleswipe = nullHelper.Bool(myDR, "AccOneSw")
                ssd.sdswipeinterval = nullHelper.Int(myDR, "SwipeInt")
                ssd.sdshowwinviaswipe = nullHelper.Bool(myDR, "ShowWinViaSwipe")
                ssd.sdautopostdg = nullHelper.Bool(myDR, "AutoPostDG")
                ' The program name and DF string come in through ToString, the banner IDs through
                ' the helper's Int conversion.
                ssd.sdPrgName = myDR("PrgName").ToString
                ssd.sdDF = myDR("DF").ToString
                ssd.sdBannerID = nullHelper.Int(myDR, "BannerID")
                ssd.sdImgLoc = myDR("ImgLoc").ToString
                ssd.sdOrderBannerID = nullHelper.Int(myDR, "OrderBannerID")
                ssd.sdPmtBannerID = nullHelper.Int(myDR, "PmtBannerID")
                ssd.sdPromoListVisible = nullHelper.Bool(myDR, "PromoListVisible")
                ssd.sdPromoListLbl = myDR("PromoListLbl").ToString
                ' The override Integer and its Decimal value are read here and sent by Update as
                ' gOverride and gOverrideValue.
                ssd.sdARGraceOverride = nullHelper.Int(myDR, "ARGraceOverride")
                ssd.sdARGraceOverrideValue = nullHelper.Dec(myDR, "ARGraceOverrideValue")
                ssd.sdSplashPath = myDR("SplashPath").ToString
                ssd.sdSplashInterval = nullHelper.Int(myDR, "SplashInterval")
                ssd.sdAutoSendInvoices = nullHelper.Bool(myDR, "AutoSendInvoices")
                ' The column is AutoSendStatements, and the property spelling is
                ' sdAutoSendStatments.
                ssd.sdAutoSendStatments = nullHelper.Bool(myDR, "AutoSendStatements")
                ssd.sdStatmentEmailLimit = nullHelper.Int(myDR, "StatementEmailLimit")
                ssd.sdAutoSendReceipts = nullHelper.Bool(myDR, "AutoSendReceipts")
                ssd.sdPromptDiscountTax = nullHelper.Bool(myDR, "PromptDiscountTax")
                ssd.sdShowComm = nullHelper.Bool(myDR, "ShowComm")
                ssd.sdSkin = myDR("Skin").ToString
                ssd.sdShowAllInventory = nullHelper.Bool(myDR, "ShowAllInventory")
                ' The column WH feeds sdDefWH, and Update sends it as iWH.
                ssd.sdDefWH = myDR("WH").ToString
                ssd.sdCrLimitOrd = nullHelper.Bool(myDR, "ChkCrLimitOrd")
                ssd.sdShowCrLimit = nullHelper.Bool(myDR, "ShowCrLimit")
                ssd.sdApplyCC = nullHelper.Bool(myDR, "ApplyCC")
                ssd.sdCommEnforce = nullHelper.Bool(myDR, "CommEnforce")
                ssd.sdTCLogo = nullHelper.Bool(myDR, "TCLogo")
                ssd.sdDinner = nullHelper.Bool(myDR, "Dinner")
                ' The column is OnlineSwap and the property is sdOnlineswap.
                ssd.sdOnlineswap = nullHelper.Bool(myDR, "OnlineSwap")
                ssd.sdSmImgLoc = myDR("SmImgLoc").ToString
                ssd.sdDisableChkNo = nullHelper.Bool(myDR, "DisableChkNo")
                ssd.sdShowModel = nullHelper.Bool(myDR, "ShowModel")
                ssd.sdShowModelPO = nullHelper.Bool(myDR, "ShowModelPO")
                ssd.sdShowUnitOnly = nullHelper.Bool(myDR, "ShowUnitOnly")
                ssd.sdPDLunch = nullHelper.Bool(myDR, "PDLunch")
                ssd.sdCommPrint = nullHelper.Bool(myDR, "CommPrint")
                ' The column SupShrtName feeds sdShortName.
                ssd.sdShortName = nullHelper.Bool(myDR, "SupShrtName")
                ssd.sdSerialRO = nullHelper.Bool(myDR, "SerialRO")
                ssd.sdIntOnInt = nullHelper.Bool(myDR, "IntOnInt")
                ssd.sdShowPmtDetails = nullHelper.Bool(myDR, "ShowPmtDetails")
                ssd.sdDisableFreightPO = nullHelper.Bool(myDR, "DisableFreightPO")
                ssd.sdAutoInOrdNo = nullHelper.Bool(myDR, "AutoInOrdNo")
                ssd.sdSrvRate = nullHelper.Dec(myDR, "SrvRate")
                ssd.sdDeptNS = myDR("DeptNS").ToString
                ' POUoM is read here. Its alternate, POAltUOM, is read much later in this loop.
                ssd.sdPOUoM = nullHelper.Int(myDR, "POUoM")
                ' ModelNoOverSKU is a public field set directly, not through a property.
                ssd.ModelNoOverSKU = nullHelper.Bool(myDR, "ModelNoOverSKU")
                ssd.sdAltDG = myDR("AltDG").ToString
                ' The ten P columns are read in order into sdP1 to sdP10.
                ssd.sdP1 = myDR("P1").ToString
                ssd.sdP2 = myDR("P2").ToString
                ssd.sdP3 = myDR("P3").ToString
                ssd.sdP4 = myDR("P4").ToString
                ssd.sdP5 = myDR("P5").ToString
                ssd.sdP6 = myDR("P6").ToString
                ssd.sdP7 = myDR("P7").ToString
                ssd.sdP8 = myDR("P8").ToString
                ssd.sdP9 = myDR("P9").ToString
                ssd.sdP10 = myDR("P10").ToString
                ' The TC columns map to lunch, dinner, break, department and bank in that order,
                ' matching iTCL, iTCD, iTCB, iTCDept and iTCBnk in Update.
                ssd.sdShowLunch = nullHelper.Bool(myDR, "TCL")
                ssd.sdShowDinner = nullHelper.Bool(myDR, "TCD")
                ssd.sdShowBreak = nullHelper.Bool(myDR, "TCB")
                ssd.sdShowDept = nullHelper.Bool(myDR, "TCDept")
                ssd.sdShowBank = nullHelper.Bool(myDR, "TCBnk")
                ssd.sdAltAPDte = nullHelper.Bool(myDR, "AltAPDte")
                ssd.sdDisSKULoad = nullHelper.Bool(myDR, "DisSKULoad")
                ' From here, several settings are public fields assigned directly, with no
                ' property in between.
                ssd.CommittShipQty = nullHelper.Bool(myDR, "CommittShipQty")
                ssd.ScanPOZero = nullHelper.Bool(myDR, "ScanPOZero")
                ssd.CustomRO = nullHelper.Bool(myDR, "CustomRO")
                ssd.VehicleMaintenance = nullHelper.Bool(myDR, "VehicleMaintenance")
                ' Read as a string with ToString. Update sends it back with size 2.
                ssd.DefaultMileage = myDR("DefaultMileage").ToString
                ssd.sdTSSnap = nullHelper.Bool(myDR, "TSSnap")
                ' EnforceMaxDis is the on/off flag, and MaxDis below is the level that goes with
                ' it.
                ssd.sdMaxDis = nullHelper.Bool(myDR, "EnforceMaxDis")
                ssd.sdMaxDisLevel = nullHelper.Int(myDR, "MaxDis")
                ' The five sdGM values come from the columns PercentPrice1 to PercentPrice5 and
                ' are saved through iGM1 to iGM5.
                ssd.sdGM1 = nullHelper.Dec(myDR, "PercentPrice1")
                ssd.sdGM2 = nullHelper.Dec(myDR, "PercentPrice2")
                ssd.sdGM3 = nullHelper.Dec(myDR, "PercentPrice3")
                ssd.sdGM4 = nullHelper.Dec(myDR, "PercentPrice4")
                ssd.sdGM5 = nullHelper.Dec(myDR, "PercentPrice5")
                ' DisOvSh, RmdDays, ImgLocWM and InvBuyer follow, each with the conversion
                ' matching its property type.
                ssd.sdDisOvSh = nullHelper.Bool(myDR, "DisOvSh")
                ssd.sdRmdDays = nullHelper.Int(myDR, "RmdDays")
                ssd.sdImgLocWM = myDR("ImgLocWM").ToString
                ssd.sdInvBuyer = nullHelper.Bool(myDR, "InvBuyer")
                ' The column ShowShp feeds sdShipper.
                ssd.sdShipper = nullHelper.Bool(myDR, "ShowShp")
                ssd.sdShowRP = nullHelper.Bool(myDR, "ShowRP")
                ssd.sdHideRNo = nullHelper.Bool(myDR, "HideRNo")
                ssd.sdCSITitle = myDR("CSITitle").ToString
                ' The column POAltUOM feeds sdAltPOUoM. Update takes it as iPOAltUOM, near the end
                ' of its arguments and not beside iPOUoM.
                ssd.sdAltPOUoM = nullHelper.Int(myDR, "POAltUOM")
                ' TikTag is read here as well as in GetTikTag, but Update never sends it.
                ssd.TikTag = myDR("TikTag").ToString
                ssd.sdFBSnapIn = nullHelper.Bool(myDR, "FBSnapIn")
                ssd.sdFBGrSlip = nullHelper.Bool(myDR, "FBGrSlip")
                ' These flags are public fields, filled directly and each sent back by Update
                ' through an i-prefixed argument.
                ssd.UpdateKitPricing = nullHelper.Bool(myDR, "UpdateKitPricing")
                ssd.POMod = nullHelper.Bool(myDR, "POMod")
                ' UomDis is loaded here and in GetSingleItemUOMDis. Only UpdateUOMDis saves it.
                ssd.UomDis = nullHelper.Bool(myDR, "UoMDis")
                ssd.cstore = nullHelper.Bool(myDR, "CStore")
                ' Loading Franchise here matters for saving. Calling Update on the object this
                ' method returns writes back the loaded value, whereas calling Update on an
                ' instance built with New writes False, because the field is never set there.
                ssd.Franchise = nullHelper.Bool(myDR, "Franchise")
                ssd.PromosP1Only = nullHelper.Bool(myDR, "PromosP1Only")
                ssd.NoPromosOnCharges = nullHelper.Bool(myDR, "NoPromosOnCharges")
                ssd.SrvBanner = nullHelper.Int(myDR, "SrvBanner")
                ssd.PresetComm = nullHelper.Bool(myDR, "PresetComm")
                ssd.PunchClub = nullHelper.Bool(myDR, "PunchClub")
                ' Sets the backing field directly. It holds the same value that sdNoEmailBody
                ' returns.
                ssd.noemailbody = nullHelper.Bool(myDR, "NoEmailBody")
                ' The RT Integers are read with the helper's Int conversion. RTUP is not read
                ' here, only by GetSingleItemRTUP.
                ssd.sdRTCI = nullHelper.Int(myDR, "RTCI")
                ssd.sdRTCO = nullHelper.Int(myDR, "RTCO")
                ' sdPromoLink is not read here. Only GetSingleItemPromo loads it, so an object
                ' returned by this method reports it as False.
                ssd.sdRTCTC = nullHelper.Int(myDR, "RTCTC")
            Next
            ' Returned whether or not any row arrived, so a caller cannot tell an empty table from
            ' a row holding only default values.
            Return ssd
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads only the promo group that UpdatePromo saves, including sdPromoLink. Every other
    ''' setting on the returned object keeps its default. The full select still runs, and as in
    ''' GetSingleItem the last row wins.
    ''' </summary>
    Public Function GetSingleItemPromo() As ClsSysDefaults
        Try
            ' A new instance with its own connection, command and DataSet, so saves made through
            ' it do not share this instance's command.
            Dim ssd As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            Dim nullHelper As New ClsNullRowHelper
            ' The whole select still runs, and only the promo columns are copied.
            ds = GetDataSet()
            For Each myDR In ds.Tables(0).Rows
                ssd.sdpromoswipewelcometextready = myDR("PromoSwipeWelcomeTextReady").ToString
                ssd.sdpromoswipewelcometextclosed = myDR("PromoSwipeWelcomeTextClosed").ToString
                ssd.sdpromoswipetextcomplete = myDR("PromoSwipeTextComplete").ToString
                ' The intervals and the digit count use the helper's Int conversion, and the flags
                ' use Bool, as in GetSingleItem.
                ssd.sdTimerinterval = nullHelper.Int(myDR, "TimerInterval")
                ssd.sdLabelinterval = nullHelper.Int(myDR, "LabelInterval")
                ssd.sdLogointerval = nullHelper.Int(myDR, "LogoInterval")
                ssd.sdPDChk = nullHelper.Bool(myDR, "PDChk")
                ssd.sdPDigits = nullHelper.Int(myDR, "PDigits")
                ssd.sdPath = myDR("Path").ToString
                ssd.sdSizeMode = myDR("SizeMode").ToString
                ssd.sdMask = nullHelper.Bool(myDR, "Mask")
                ' The column names AccOneSw and SwipeInt are the same ones GetSingleItem maps.
                ssd.sdSingleswipe = nullHelper.Bool(myDR, "AccOneSw")
                ssd.sdswipeinterval = nullHelper.Int(myDR, "SwipeInt")
                ssd.sdshowwinviaswipe = nullHelper.Bool(myDR, "ShowWinViaSwipe")
                ssd.sdPromoListVisible = nullHelper.Bool(myDR, "PromoListVisible")
                ssd.sdPromoListLbl = myDR("PromoListLbl").ToString
                ' The one column this getter reads that GetSingleItem does not.
                ssd.sdPromoLink = nullHelper.Bool(myDR, "PromoLink")
            Next
            Return ssd
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a new instance with only sdPath and sdSizeMode filled. All other settings keep their
    ''' defaults.
    ''' </summary>
    Public Function GetSingleItemFiltered() As ClsSysDefaults
        Try
            Dim ssd As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            ' No null helper is created here, because both columns are strings read with ToString.
            ds = GetDataSet()
            ' Each row overwrites the two values. With two rows whose Path is A and then B, sdPath
            ' ends as B.
            For Each myDR In ds.Tables(0).Rows
                ssd.sdPath = myDR("Path").ToString
                ssd.sdSizeMode = myDR("SizeMode").ToString
            Next
            Return ssd
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a new instance with only rtup filled. No other getter reads that column.
    ''' </summary>
    Public Function GetSingleItemRTUP() As ClsSysDefaults
        Try
            Dim ssd As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            ds = GetDataSet()
            For Each myDR In ds.Tables(0).Rows
                ' ToString turns a DBNull RTUP into an empty string.
                ssd.rtup = myDR("RTUP").ToString
            Next
            Return ssd
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a new instance with only UomDis filled.
    ''' </summary>
    Public Function GetSingleItemUOMDis() As ClsSysDefaults
        Try
            Dim ssd As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            Dim nullHelper As New ClsNullRowHelper
            ds = GetDataSet()
            For Each myDR In ds.Tables(0).Rows
                ' Read through the helper's Bool conversion from the column UoMDis, the same
                ' column GetSingleItem uses.
                ssd.UomDis = nullHelper.Bool(myDR, "UoMDis")
            Next
            Return ssd
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Get"
    ''' <summary>
    ''' Runs usp_SelectSystemDefaults into this instance's own DataSet and returns that same object.
    ''' The next call on this instance clears it again, so a caller that keeps the returned DataSet
    ''' sees its rows replaced. Finally closes the connection whether or not the fill succeeds.
    ''' </summary>
    Public Function GetDataSet()
        ' Declared with no As clause, so the function returns Object. Callers assign the result to
        ' DataSet variables, which relies on late binding.
        Try
            ' An open connection is reused here instead of being opened a second time.
            If conn.State = ConnectionState.Closed Then conn.Open()
            ' Here the connection is set before the type and text, but the order among these three
            ' assignments does not affect the call.
            cmd.Connection = conn
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "usp_SelectSystemDefaults"
            ' A new adapter is made on each call, while the command and DataSet it uses are the
            ' instance's shared ones.
            da = New MySqlDataAdapter
            da.SelectCommand = cmd
            ' Fill adds rows to whatever the DataSet already holds, so it is cleared first.
            ' Without this, each getter's loop would also walk rows from earlier reads, and the
            ' last of them would win.
            ds.Clear()
            da.Fill(ds)
            ' Returns the ds field itself, not a copy, so every getter works on the same DataSet.
            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            ' Closed even though Fill has finished, so the caller's loop works on disconnected
            ' rows.
            conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads only the ready welcome text, but the full select still runs. Reading several texts
    ''' through these single getters costs one round trip each.
    ''' </summary>
    Public Function GetSwipeWelcomeReady() As ClsSysDefaults
        Try
            ' A new instance receives the single text. All its other settings keep their default
            ' values.
            Dim lds As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            ' This local ds hides the field of the same name but holds the same DataSet that
            ' GetDataSet returns. The next read on this instance clears it.
            Dim ds As DataSet = GetDataSet()
            For Each myDR In ds.Tables(0).Rows
                lds.sdpromoswipewelcometextready = myDR("PromoSwipeWelcomeTextReady").ToString
            Next
            Return lds
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads only the closed welcome text from a full select. The other settings on the returned
    ''' object keep their defaults.
    ''' </summary>
    Public Function GetSwipeWelcomeClosed() As ClsSysDefaults
        Try
            Dim lds As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            ' Same local DataSet pattern as GetSwipeWelcomeReady, holding the instance's shared
            ' DataSet.
            Dim ds As DataSet = GetDataSet()
            For Each myDR In ds.Tables(0).Rows
                lds.sdpromoswipewelcometextclosed = myDR("PromoSwipeWelcomeTextClosed").ToString
            Next
            Return lds
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads only the swipe-complete text. The last row wins if the select returns several.
    ''' </summary>
    Public Function GetSwipeSuccess() As ClsSysDefaults
        Try
            Dim lds As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            ' Same local DataSet pattern. Only the swipe-complete text is copied.
            Dim ds As DataSet = GetDataSet()
            For Each myDR In ds.Tables(0).Rows
                lds.sdpromoswipetextcomplete = myDR("PromoSwipeTextComplete").ToString
            Next
            Return lds
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a new instance with only TikTag filled. Update does not send TikTag.
    ''' </summary>
    Public Function GetTikTag() As ClsSysDefaults
        Try
            ' A new instance is returned with only TikTag set. The whole select still runs.
            Dim ssd As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            ds = GetDataSet()
            For Each myDR In ds.Tables(0).Rows
                ssd.TikTag = myDR("TikTag").ToString
            Next
            Return ssd
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a new instance with only sdEmlPkg filled, from the column EmlPkg. GetSingleItem does
    ''' not read that column, so this is the only getter that loads the value UpdateEmlPkg saves.
    ''' </summary>
    Public Function GetEmlPkg() As ClsSysDefaults
        Try
            Dim ssd As New ClsSysDefaults(connString)
            Dim myDR As DataRow
            Dim nullHelper As New ClsNullRowHelper
            ds = GetDataSet()
            For Each myDR In ds.Tables(0).Rows
                ' The flag goes through the helper's Bool conversion. As in the other getters, the
                ' last row wins.
                ssd.sdEmlPkg = nullHelper.Bool(myDR, "EmlPkg")
            Next
            Return ssd
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
