Namespace A
''' <summary>
''' A Module's fields exist once for the whole program, so Str_Language_Txt, Data_Table_Language_Txt
''' and separators are shared by every caller, and a call to Load_Language changes them for every
''' reader at once. Members of the module can be used from anywhere in namespace A without writing
''' the module name first.
''' </summary>
Module Mod_Language
    ''' <summary>
    ''' Resets every interface text to its built-in Persian default, then overlays the column for
    ''' Language from the translation file, so texts the file leaves out fall back to the defaults.
    ''' It also replaces Data_Table_Language_Txt with every row read, holding all language columns.
    ''' Because the defaults are rewritten on each call, switching language never keeps texts from
    ''' the language loaded before.
    ''' </summary>
    Public Sub Load_Language(ByVal Language As Global.RenreNo.MC.Language)
        ' Built before anything can fail, so the table assigned at the end always has at least
        ' this instance, even if it has no columns.
        Dim DataTable1 As DataTable = New DataTable
        ' Declared here, outside the inner Try, so it is still in scope for the parsing steps that
        ' follow that block. It gets a value only when ReadAllLines returns.
        Dim Str_DataTable_Language_Txt() As String
        ' The outer Try covers three stages in order: writing the defaults, reading the file, and
        ' building and filling the table. An exception in any stage skips every later stage. The
        ' assignment of Data_Table_Language_Txt after End Try still runs, so callers always get a
        ' table afterwards.
        Try


            ' Each index here is the numeric value of a Topic_Txt member, for example 0 is Unit,
            ' 30 is Receipt and 96 is CashPrint. Callers read texts by that value, so an index
            ' only stays right while the enum keeps its numbering. The order of these lines does
            ' not matter. When an index is assigned twice, the later line wins.
            Str_Language_Txt(0) = "واحد"
            ' Index 1 is UserName. Unit has no explicit value and is first, so it is 0, and each
            ' later member without an explicit value is one more than the member before it.
            Str_Language_Txt(1) = "نام کاربری"
            Str_Language_Txt(2) = "امروز"
            Str_Language_Txt(3) = "شماره سفارش"
            Str_Language_Txt(4) = "سفارش"
            Str_Language_Txt(5) = "تخفیف"
            Str_Language_Txt(6) = "سفارش قبلی"
            Str_Language_Txt(7) = "مقدار"
            Str_Language_Txt(8) = "ردیف"
            Str_Language_Txt(9) = "کیوسک"
            Str_Language_Txt(10) = "نقدی"
            Str_Language_Txt(11) = "بارکد فروشنده"
            Str_Language_Txt(12) = "نام فروشنده"
            Str_Language_Txt(13) = "خالص"
            Str_Language_Txt(14) = "فاکتور پرداخت نشده"
            Str_Language_Txt(15) = "فاکتور پرداخت شده"
            Str_Language_Txt(16) = "سفارش تحویل داده نشده"
            Str_Language_Txt(17) = "فاکتور لغو شده"
            Str_Language_Txt(18) = "تنظیمات کالا"
            Str_Language_Txt(19) = "گزارشات"
            Str_Language_Txt(20) = "مشترکین/پیک"
            Str_Language_Txt(21) = "انبار گردانی"
            Str_Language_Txt(22) = "تنظیمات کسب و کار"
            Str_Language_Txt(23) = "حسابداری"
            Str_Language_Txt(24) = "مبلغ کل فروش"
            Str_Language_Txt(25) = "جمع کل اقلام فروش"
            Str_Language_Txt(26) = "تعداد کل فاکتور ها"
            Str_Language_Txt(27) = "اقلام"
            Str_Language_Txt(28) = "جمع کل"
            ' Index 29 is Number, the last member before the explicit Receipt = 30. Indices 0 to
            ' 29 are therefore all set here with no gap.
            Str_Language_Txt(29) = "تعداد"

            Str_Language_Txt(30) = "رسید"
            ' Index 139 is Topic_Txt.Canceled: 96 plus 43 members after CashPrint. It sits among
            ' the 30s in this list, but only the index decides which text it sets.
            Str_Language_Txt(139) = "لغو شده"
            ' Index 31 is Row. Its default text is the same as the one at index 8, No, but each is
            ' a separate slot. A file row keyed Row changes only this one.
            Str_Language_Txt(31) = "ردیف"
            Str_Language_Txt(32) = "موضوع"
            Str_Language_Txt(33) = "حذف"
            ' Indices 34 and 35 are Add and Minus. Their defaults are symbols rather than words,
            ' but a file row can still replace them like any other text.
            Str_Language_Txt(34) = "+"
            Str_Language_Txt(35) = "-"
            Str_Language_Txt(36) = "قیمت واحد"
            Str_Language_Txt(37) = "رول"
            Str_Language_Txt(38) = "پسورد"
            Str_Language_Txt(39) = "ورود"
            Str_Language_Txt(40) = "نام کاربری یا پسورد اشتباه می باشد."
            Str_Language_Txt(41) = "برنامه در حال اجرا می باشد"
            Str_Language_Txt(42) = "فروشگاهی برای ورود شما تعریف نشده است"
            Str_Language_Txt(43) = "برای ورود تنظیمات تعریف نشده است."
            Str_Language_Txt(44) = "هیچ فروشگاهی تعریف نشده است."
            Str_Language_Txt(45) = "سال مالی شما اشتباه است."
            Str_Language_Txt(46) = "لطفا یک سال مالی انتخاب کنید."
            Str_Language_Txt(47) = "نام کاربری یا کلمه عبور اشتباه می باشد."
            Str_Language_Txt(48) = "شما اجازه ورود به این قسمت را ندارید."
            Str_Language_Txt(49) = "اجرای برنامه غیرفعال می باشد."
            Str_Language_Txt(50) = "دانگل متصل نمی باشد."
            Str_Language_Txt(51) = "برنامه در حالت عادی می باشد."
            Str_Language_Txt(52) = "برنامه در حالت تعطیلی می باشد."
            Str_Language_Txt(53) = "خطا در تغییر وضعیت"
            Str_Language_Txt(54) = "فاکتور فروش خالی می باشد."
            Str_Language_Txt(55) = "خطا drive (data overflow)"
            Str_Language_Txt(56) = "پایان زمان تبادل سرویس"
            Str_Language_Txt(57) = "خطا در اتصال اطلاعات به سرور"
            Str_Language_Txt(58) = "خطا در ارسال تصاویر به سرور"
            Str_Language_Txt(59) = "خطا در ارسال اطلاعات به سرور"
            Str_Language_Txt(60) = "فاکتوری برای ثبت وجود ندارد"
            Str_Language_Txt(61) = "عدم ارتباط با سرور (خطا در پروتکل)"
            Str_Language_Txt(62) = "ارسال موفقیت آمیز بود"
            Str_Language_Txt(63) = "خطا در بازیابی اطلاعات"
            Str_Language_Txt(64) = "خطا در ارسال درخواست های جدید"
            Str_Language_Txt(65) = "برای ثبت چیزی وجود ندارد."
            Str_Language_Txt(66) = "قبل از پرینت در اینجا تائید کنید."
            Str_Language_Txt(67) = "انبار موردنظر مشخص نشده است."
            Str_Language_Txt(68) = "برای این فرد فاکتوری ثبت نشده است."
            ' Index 69 is MsgConfermMsgForCustomer. Full messages are stored exactly like single
            ' words: nothing here trims or formats them, so any leading or trailing spaces and
            ' punctuation in a literal are part of the text callers receive.
            Str_Language_Txt(69) = "تبریک برای سفارش شما در ریسپشن دفتع شد. لطفا اصلاع ناشده آن در قسمت ریسپشن"
            Str_Language_Txt(70) = "فاکتور شماره انتخاب شده صحیح نمی باشد."
            Str_Language_Txt(71) = "شماره تماس ثبت نشده است."
            Str_Language_Txt(72) = "سفارشی برای انتخاب وجود ندارد."
            Str_Language_Txt(73) = "فاکتور موردنظر قبلا لغو شده است."
            Str_Language_Txt(74) = "دست کم یک حرف باید اینجا وارد شود."
            Str_Language_Txt(75) = "تنها اعداد اینجا پذیرفته می شوند."
            Str_Language_Txt(76) = "به معنی رزرو آن فروشنده از فهرست پایین می باشد"
            ' Index 77 is MsgSelectClientToPost. The & operators join the five literals into one
            ' string when this line runs. They add no space or line break, so a piece that ends
            ' without a space runs straight into the next piece.
            Str_Language_Txt(77) = "کلید ENTER بر روی یک پست برای مشتری می باشد" & "این پست در حال حاظر در انتظار مشتری می باشد " & "شما باید به متن رزور شده برای مشتری بطوردقیق پایبند باشید" & "در غیر این صورت سازش " & "می باشید ا "
            Str_Language_Txt(78) = "این میز قبلا رزور شده است"
            Str_Language_Txt(79) = "ابتدا یک میز انتخاب کنید"
            Str_Language_Txt(80) = "میز موردنظر یافت نشد."
            Str_Language_Txt(81) = "لطفا باربرداری را مشخص کنید"
            Str_Language_Txt(82) = "آیا مشخصات کنسلی فاکتور را تائید می کنید؟"
            Str_Language_Txt(83) = "برای لغو سفارش می بایست فاکتور پرداخت شده باشد."
            Str_Language_Txt(84) = "خطا در انتخاب کالا. لطفا اقدام دیگری در پنل فاکتورهای فروش انجام دهید "
            Str_Language_Txt(85) = "هشدار: رکورد انتخابی در دسترس نیست لطفا دفعه دیگر دکمه انتخاب کالا را فشار دهید. "
            Str_Language_Txt(86) = "گزینه مورد نظر وارد شده است."
            Str_Language_Txt(87) = "مجوز انجام این دستور را با توجه به سطح دسترسی داده شده به شما را ندارید."
            Str_Language_Txt(88) = "داده ای برای چاپ قبض وجود ندارد."
            Str_Language_Txt(89) = "آیا تمایلی به ایجاد مشتری جدید هستید."
            Str_Language_Txt(90) = "آیا مایل به ارسال پیام برای اعلان تحویل سفارش می باشید."
            Str_Language_Txt(91) = ". سفارش شما با موفقیت ثبت گردید"
            Str_Language_Txt(92) = "مشخصات سوبسکرایبر پیدا نشد."
            Str_Language_Txt(93) = "کد ورودی یافت نشد."
            Str_Language_Txt(94) = "شما اجازه ویرایش این فاکتور را ندارید."
            Str_Language_Txt(95) = "برای ویرایش باید کلمه عبور را وارد نمایید."

            ' Index 96 is CashPrint, the first member pinned by an explicit value. From here down
            ' to index 138 each line writes the next index in enum order. Index 139 does not
            ' appear in this run because it was written further up.
            Str_Language_Txt(96) = "پایان روز کاری"
            Str_Language_Txt(97) = "پایان سفارشات خالص"
            Str_Language_Txt(98) = "آماده سازی در"
            Str_Language_Txt(99) = "اطلاع"
            Str_Language_Txt(100) = "هشدار"
            Str_Language_Txt(101) = "پیغام"
            Str_Language_Txt(102) = "خطا"
            Str_Language_Txt(103) = "اعمال"
            Str_Language_Txt(104) = "خالی"
            Str_Language_Txt(105) = "سال مالی"
            Str_Language_Txt(106) = "ایجاد"
            Str_Language_Txt(107) = "سفارش"
            Str_Language_Txt(108) = "ویرایش سفارش"
            Str_Language_Txt(109) = "تکرار چاپ"
            Str_Language_Txt(110) = "بسپارشی"
            Str_Language_Txt(111) = "نقدی خالص"
            Str_Language_Txt(112) = "کارتخوان کیوسک"
            Str_Language_Txt(113) = "بون کیوسک"
            Str_Language_Txt(114) = "پرداخت کارتی"
            Str_Language_Txt(115) = "پرداخت بونی"
            Str_Language_Txt(116) = "پرداخت اعتباری"
            Str_Language_Txt(117) = "پرداخت نقدی"
            Str_Language_Txt(118) = "سفارش خالص"
            Str_Language_Txt(119) = "سفارش کیوسک"
            Str_Language_Txt(120) = "تبلت"
            Str_Language_Txt(121) = "پست"
            Str_Language_Txt(122) = "پیک"
            Str_Language_Txt(123) = "تخفیف"
            Str_Language_Txt(124) = "شخصی"
            Str_Language_Txt(125) = "موضوع"
            Str_Language_Txt(126) = "تعداد"
            Str_Language_Txt(127) = "جیب"
            Str_Language_Txt(128) = "نایلون"
            Str_Language_Txt(129) = "کیسه پلاستیکی"
            Str_Language_Txt(130) = "تخفیف شخصی"
            Str_Language_Txt(131) = "مالیات"
            Str_Language_Txt(132) = "تخفیف بسته"
            Str_Language_Txt(133) = "مجموع"
            Str_Language_Txt(134) = "تعداد خرید"
            Str_Language_Txt(135) = "تعداد آیتم ها"
            Str_Language_Txt(136) = "نوع خدمات"
            Str_Language_Txt(137) = "تحویل در محل"
            Str_Language_Txt(138) = "آماده تحویل"
            ' Index 140 is Delivered. It comes straight after 138 in this list because 139,
            ' Canceled, was already written among the 30s.
            Str_Language_Txt(140) = "تحویل داده شده"
            Str_Language_Txt(141) = "پرداخت شده"
            Str_Language_Txt(142) = "پرداخت نشده"
            Str_Language_Txt(143) = "همه"
            Str_Language_Txt(144) = "حدیث"
            Str_Language_Txt(145) = "شعر"
            Str_Language_Txt(146) = "نقل قول"
            Str_Language_Txt(147) = "نام مشتری"
            Str_Language_Txt(148) = "نام مشترک"
            Str_Language_Txt(149) = "کد مشترک"
            Str_Language_Txt(150) = "تلفن"
            Str_Language_Txt(151) = "آدرس"
            Str_Language_Txt(152) = "نام پیک"
            Str_Language_Txt(153) = "شرکت"
            Str_Language_Txt(154) = "نوبت"
            Str_Language_Txt(155) = "کد بن"
            Str_Language_Txt(156) = "امضاء"
            ' Index 157 is OrderItemsof. That exact member name is the key a file row must carry
            ' in its key column to replace this text.
            Str_Language_Txt(157) = "موارد سفارش"
            Str_Language_Txt(158) = "کالای دیگر"
            Str_Language_Txt(159) = "تحویل"
            Str_Language_Txt(160) = "لغو"
            Str_Language_Txt(161) = "تائید فاکتور"
            Str_Language_Txt(162) = "گزارش"
            Str_Language_Txt(163) = "چاپ"
            Str_Language_Txt(164) = "اقلام مورد علاقه"
            Str_Language_Txt(165) = "یکی از"
            Str_Language_Txt(166) = "هیچکدام از"
            Str_Language_Txt(167) = "به لیست افزوده شد"
            Str_Language_Txt(168) = "گزارشات"
            Str_Language_Txt(169) = "جنس"
            Str_Language_Txt(170) = "تعداد"
            Str_Language_Txt(171) = "به اندازه کافی در انبار موجود نمی باشد"
            Str_Language_Txt(172) = "شماره فاکتور"
            Str_Language_Txt(173) = "تائید کنسل شدن"
            Str_Language_Txt(174) = "در حال استفاده توسط"
            Str_Language_Txt(175) = "به دلیل"
            ' Index 176 is Calculator. Index 446, CB_Cal_Butt, gets the same default much further
            ' down. The two keys are independent, so a file can give them different texts.
            Str_Language_Txt(176) = "ماشین حساب"
            Str_Language_Txt(177) = "صفحه کلید"
            Str_Language_Txt(178) = "لیست غذایی رستوران، مهمانسرا"
            Str_Language_Txt(179) = "لیست نوشیدنی"
            Str_Language_Txt(180) = "لیست پیشخوان"
            Str_Language_Txt(181) = "لیست سالاد، بار سالاد/ بار شیرینی"
            Str_Language_Txt(182) = "نام"
            Str_Language_Txt(183) = "جستجو"
            Str_Language_Txt(184) = "تغییر"
            Str_Language_Txt(185) = "سالن"
            Str_Language_Txt(186) = "تسویه حساب"
            Str_Language_Txt(187) = "بازنشانی"
            Str_Language_Txt(188) = "ارسال"
            Str_Language_Txt(189) = "خطا در ارسال ایمیل"
            Str_Language_Txt(190) = "خروج"
            Str_Language_Txt(191) = "تنظیم کیوسک یا میز"
            Str_Language_Txt(192) = "تبلت"
            Str_Language_Txt(193) = "کیوسک"
            Str_Language_Txt(194) = "افزودن کیوسک جدید"
            Str_Language_Txt(195) = "حالت عادی"
            Str_Language_Txt(196) = "حالت تعطیل"
            Str_Language_Txt(197) = "ثبت یا ویرایش تبلت یا کیوسک"
            Str_Language_Txt(198) = "ثبت تغییرات"
            Str_Language_Txt(199) = "شناسه کیوسک"
            Str_Language_Txt(200) = "شناسه کیوسک"
            Str_Language_Txt(201) = "کیوسک"
            Str_Language_Txt(202) = "نام کامپیوتر"
            Str_Language_Txt(203) = "نام اصلی میز"
            Str_Language_Txt(204) = "جای کیوسک"
            Str_Language_Txt(205) = "حساب پوز"
            Str_Language_Txt(206) = "فروشگاه"
            Str_Language_Txt(207) = "فعال"
            ' Index 208 is EditCol. This text does not last past the defaults stage: index 208 is
            ' written again lower down, and that later text is the one in place when the file is
            ' read.
            Str_Language_Txt(208) = "ویرایش"
            Str_Language_Txt(209) = "تنظیمات"
            Str_Language_Txt(210) = "جزئیات"
            Str_Language_Txt(211) = "نقل قول"
            Str_Language_Txt(212) = "عنوان"
            Str_Language_Txt(213) = "زبان"
            Str_Language_Txt(214) = "نقل قول"
            Str_Language_Txt(215) = "گوینده"
            Str_Language_Txt(216) = "تائید و ویرایش نقل قول"
            Str_Language_Txt(217) = "قرعه کشی"
            Str_Language_Txt(218) = "چاپ"
            Str_Language_Txt(219) = "کد مشتری"
            Str_Language_Txt(220) = "جایزه"
            Str_Language_Txt(221) = "مبلغ جایزه"
            Str_Language_Txt(222) = "زمان جایزه"
            Str_Language_Txt(223) = "لوتاری/ تاریخ جایزه"
            Str_Language_Txt(224) = "تعداد افراد شرکت کننده"
            Str_Language_Txt(225) = "جایزه خاص"
            Str_Language_Txt(226) = "سطح جایزه"
            ' Indices 227 and 228 are To and From, which the enum declares with brackets. ToString
            ' returns their names without brackets, so the file keys are To and From.
            Str_Language_Txt(227) = "به"
            Str_Language_Txt(228) = "از"
            Str_Language_Txt(229) = "فعال سازی قرعه کشی"
            Str_Language_Txt(230) = "گزارشات"
            Str_Language_Txt(231) = "قیمت برای هر امتیاز"
            Str_Language_Txt(232) = "قیمت"
            Str_Language_Txt(233) = "شروع قرعه کشی"
            Str_Language_Txt(234) = "جست و جو قرعه کشی"
            Str_Language_Txt(235) = "تنظیمات جایزه"
            Str_Language_Txt(236) = "تخفیف"
            Str_Language_Txt(237) = "فعال سازی قرعه کشی"
            Str_Language_Txt(238) = "ثبت پلان های جایزه"
            Str_Language_Txt(239) = "ثبت پلان های جایزه"
            Str_Language_Txt(240) = "ثبت پلان های جایزه"
            Str_Language_Txt(241) = "شناسه پلان جایزه"
            Str_Language_Txt(242) = "شناسه پلان جایزه"
            Str_Language_Txt(243) = "عنوان"
            Str_Language_Txt(244) = "تخفیف"
            Str_Language_Txt(245) = "بیشترین تخفیف"
            Str_Language_Txt(246) = "تخفیف هر"
            Str_Language_Txt(247) = "کمترین خرید"
            Str_Language_Txt(248) = "بیشترین خرید"
            Str_Language_Txt(249) = "فضا"
            Str_Language_Txt(250) = "شناسه سطح جایزه"
            Str_Language_Txt(251) = "شناسه جایزه"
            Str_Language_Txt(252) = "فعال"
            Str_Language_Txt(253) = "نمایش"
            Str_Language_Txt(254) = "شناسه پلان جایزه"
            Str_Language_Txt(255) = "عنوان"
            Str_Language_Txt(256) = "قیمت"
            Str_Language_Txt(257) = "شناسه سطح جایزه"
            Str_Language_Txt(258) = "فعال"
            Str_Language_Txt(259) = "چند درصد انتخاب شود؟"
            ' Some defaults come from Lan_Txt instead of a literal. They are filled in the same
            ' pass and can be overridden by the file like any other.
            Str_Language_Txt(260) = StringTable.GetString(280015)
            Str_Language_Txt(261) = "طرز کار"
            Str_Language_Txt(262) = "فعال"
            Str_Language_Txt(263) = "فعال"
            ' Index 264 is DayofWeek7, and the following lines run down to index 270, DayofWeek1.
            ' The enum lists the days from seventh to first, so the index falls as the day number
            ' rises. A file row keyed DayofWeek1 replaces the text at 270.
            Str_Language_Txt(264) = "هفتمین روز هفته"
            Str_Language_Txt(265) = "ششمین روز هفته"
            Str_Language_Txt(266) = "پنجمین روز هفته"
            Str_Language_Txt(267) = "چهارمین روز هفته"
            Str_Language_Txt(268) = "سومین روز هفته"
            Str_Language_Txt(269) = "دومین روز هفته"
            Str_Language_Txt(270) = "اولین روز هفته"
            Str_Language_Txt(271) = "کدام روزهای هفته برای شرکت در قرعه کشی شرط است؟"
            Str_Language_Txt(272) = "تا چه ساعتی برای امتیاز ملاک باشد "
            Str_Language_Txt(273) = "از چه ساعتی برای امتیاز ملاک باشد "
            Str_Language_Txt(274) = "محدودیت روزانه بون"
            Str_Language_Txt(275) = "جوایز"
            Str_Language_Txt(276) = "تنظیمات تخفیف قرعه کشی"
            Str_Language_Txt(277) = "ثبت پلان های جایزه"
            Str_Language_Txt(278) = "ثبت پلان های جایزه"
            Str_Language_Txt(279) = "تنظیمات سالن"
            Str_Language_Txt(280) = "شماره سالن"
            Str_Language_Txt(281) = "شناسه پلان جایزه"
            Str_Language_Txt(282) = "موضوع"
            Str_Language_Txt(283) = "حذف"
            Str_Language_Txt(284) = "فعال"
            Str_Language_Txt(285) = "کیوسک"
            Str_Language_Txt(286) = "شناسه وضعیت میز"
            Str_Language_Txt(287) = "سالن"
            Str_Language_Txt(288) = "ثبت یا ویرایش میز یا پیجر"
            Str_Language_Txt(289) = "ثبت یا ویرایش سالن"
            Str_Language_Txt(290) = "شناسه سالن"
            Str_Language_Txt(291) = "عنوان"
            Str_Language_Txt(292) = "تصویر"
            Str_Language_Txt(293) = "حذف"
            Str_Language_Txt(294) = "پنل اس ام اس"
            Str_Language_Txt(295) = "شناسه سطح"
            Str_Language_Txt(296) = "شناسه سطح"
            Str_Language_Txt(297) = "شناسه سطح"
            Str_Language_Txt(298) = "شناسه سطح"
            Str_Language_Txt(299) = "شماره سفارش (سوال می وشد که آیا شما می خواهید اضافه شود؟) "
            Str_Language_Txt(300) = "ارسال بر اساس نوع"
            Str_Language_Txt(301) = "هیچکدام"
            Str_Language_Txt(302) = "پنل پیامک"
            Str_Language_Txt(303) = "پایان روز کاری نقدی"
            Str_Language_Txt(304) = "وقتی میز خالی شود"
            Str_Language_Txt(305) = "هنگام ارسال پیک"
            Str_Language_Txt(306) = "ارسال اطلاعات پنل پیامک به کامیپوتر زیر انجام شده است"
            Str_Language_Txt(307) = "نوع شماره"
            Str_Language_Txt(308) = "پیگیری"
            Str_Language_Txt(309) = "نگین"
            Str_Language_Txt(310) = "راز"
            Str_Language_Txt(311) = "هما"
            Str_Language_Txt(312) = "نیک"
            Str_Language_Txt(313) = "کاوه نگار"
            Str_Language_Txt(314) = "نگارش"
            Str_Language_Txt(315) = "اعتبار"
            Str_Language_Txt(316) = "شماره اشتراک یا عدد"
            Str_Language_Txt(317) = "رمز عبور پنل پیامک"
            Str_Language_Txt(318) = "نام کاربری پنل پیامک"
            Str_Language_Txt(319) = "پیام در زمان خرید"
            ' Index 551 is MessageWhenBuyingfromNet, the last Topic_Txt member, so this list
            ' reaches the enum's final value.
            Str_Language_Txt(551) = StringTable.GetString(281401)
            ' Index 320 is MessageWhenPreparing. Numbering resumes right after 319, since the 551
            ' line just above only fills the last slot early and leaves no index between 319 and
            ' 320.
            Str_Language_Txt(320) = "پیام هنگام آماده سازی سفارش"
            Str_Language_Txt(321) = "چاپگر"
            Str_Language_Txt(322) = "شناسه سالن"
            Str_Language_Txt(323) = "نام چاپگر"
            Str_Language_Txt(324) = "نوع چاپگر"
            Str_Language_Txt(325) = "چاپ کالای فرعی"
            Str_Language_Txt(326) = "نوع تحویل"
            Str_Language_Txt(327) = "نام شعبه چاپ"
            Str_Language_Txt(328) = "زیر شعبه"
            Str_Language_Txt(329) = "فعال"
            Str_Language_Txt(330) = "حاشیه"
            Str_Language_Txt(331) = "حذف"
            Str_Language_Txt(332) = "در روز تحویل چاپ شود"
            Str_Language_Txt(333) = "روی بارکد کپی چاپ شود"
            Str_Language_Txt(334) = "عدم نمایش شماره سفارش در قسمت اماده تحویل"
            Str_Language_Txt(335) = "فعال سازی بسپارشی"
            Str_Language_Txt(336) = "آماده تحویل"
            Str_Language_Txt(337) = "نمایش اطلاعات سایر کالاها در چاپ  قبل از پرداخت"
            Str_Language_Txt(338) = "بارکد محل آماده سازی چاپ شود"
            Str_Language_Txt(339) = "چاپ به صورت افقی"
            Str_Language_Txt(340) = "چاپ شماره مهمان"
            Str_Language_Txt(341) = "چاپ هدر میز"
            Str_Language_Txt(342) = "نمایش بازه مشتریان منتظر"
            Str_Language_Txt(343) = "نمایش کمترین زمان انتظار"
            Str_Language_Txt(344) = "ادغام چاپ همه کالاها"
            Str_Language_Txt(345) = "نمایش نام صندوقدار"
            Str_Language_Txt(346) = "استفاده از  (Fill Rect)"
            Str_Language_Txt(347) = "نمایش تسویه حساب"
            Str_Language_Txt(348) = "نمایش تعداد اجناس"
            Str_Language_Txt(349) = "نمایش نام چاپگر"
            Str_Language_Txt(350) = "نمایش جای فروشگاه"
            Str_Language_Txt(351) = "نمایش سفارش کیوسک"
            Str_Language_Txt(352) = "نمایش زیر عنوان فرعی کودکان"
            Str_Language_Txt(353) = "تنظیم چاپی"
            Str_Language_Txt(354) = "افزودن چاپگر"
            Str_Language_Txt(355) = "ثبت تنظیم چاپ"
            Str_Language_Txt(356) = "ثبت تنظیم چاپ"
            Str_Language_Txt(357) = "مدیریت انبار"
            Str_Language_Txt(358) = "دریافت سفارش"
            Str_Language_Txt(359) = "بازنشانی"
            Str_Language_Txt(360) = "بازنشانی سفارش"
            Str_Language_Txt(361) = "دکمه فعال کیوسک"
            Str_Language_Txt(362) = "تنظیمات اصلی کسب و کار"
            Str_Language_Txt(363) = "افزودن همه"
            Str_Language_Txt(364) = "افزودن نقل قول"
            Str_Language_Txt(365) = "افزودن شعر"
            Str_Language_Txt(366) = "افزودن حدیث"
            Str_Language_Txt(367) = "پیغام محتوای طنز"
            Str_Language_Txt(368) = "توضیحات پیک"
            Str_Language_Txt(369) = "توضیحات طنز کیوسک"
            Str_Language_Txt(370) = "انبار اصلی"
            Str_Language_Txt(371) = "شماره حساب"
            Str_Language_Txt(372) = "عدم چاپ فاکتور دستی"
            Str_Language_Txt(373) = "اعلان سفارش تبلت"
            Str_Language_Txt(374) = "اعلان سفارش خالص"
            Str_Language_Txt(375) = "اعلان سفارش از کیوسک"
            Str_Language_Txt(376) = "نمایش اطلاعات"
            Str_Language_Txt(377) = "نمایش چاپ سفارش تغییر یافته"
            Str_Language_Txt(378) = "ارسال پیام خرید بصورت خودکار"
            Str_Language_Txt(379) = "چاپ بارکد قبل از تحویل"
            Str_Language_Txt(380) = "نمایش شماره مهمان"
            Str_Language_Txt(381) = "چاپ کیوسک در هنگام سفارش"
            Str_Language_Txt(382) = "چاپ برای پیک"
            Str_Language_Txt(383) = "نمایش در هنگام تحویل"
            Str_Language_Txt(384) = "نمایش در هنگام چاپ"
            Str_Language_Txt(385) = "بروز شدن وقت دلخواه"
            Str_Language_Txt(386) = "چاپ تبلت در هنگام سفارش"
            Str_Language_Txt(387) = "حسابداری فاکتور"
            Str_Language_Txt(388) = "حسابداری سفارش"
            Str_Language_Txt(389) = "تنظیم فونت"
            Str_Language_Txt(390) = "چاپ آماده سازی برای پیک"
            Str_Language_Txt(391) = "ارسال پیام پیک بصورت خودکار"
            Str_Language_Txt(392) = "فعالسازی خالص"
            Str_Language_Txt(393) = "تازه سازی سفارش"
            Str_Language_Txt(394) = "پیک"
            Str_Language_Txt(395) = "تخفیف"
            Str_Language_Txt(396) = "پیجر"
            Str_Language_Txt(397) = "بسپارشی"
            Str_Language_Txt(398) = "پایان روز کاری"
            Str_Language_Txt(399) = "پایان سفارشات خالص"
            Str_Language_Txt(400) = "رنگی چاپ کردن انواع کالا"
            Str_Language_Txt(401) = "نمایش کد کالا"
            Str_Language_Txt(402) = "چاپگر سفارشات کیوسک از چاپگر اصلی جدا شود"
            Str_Language_Txt(403) = "اصلی"
            Str_Language_Txt(404) = "مالیات"
            Str_Language_Txt(405) = "تکرار چاپ"
            Str_Language_Txt(406) = "چاپ مبلغ صفر"
            Str_Language_Txt(407) = "نمایش تقسیط برای پیک"
            Str_Language_Txt(408) = "الباقی"
            Str_Language_Txt(409) = "نمایش آماده"
            Str_Language_Txt(410) = "تخفیف کیوسک"
            Str_Language_Txt(411) = "تخفیف عمومی"
            Str_Language_Txt(412) = "اعمال مالیات به همه کالاها"
            Str_Language_Txt(413) = "حالت پایانه جدا"
            Str_Language_Txt(414) = "پایان روز کاری"
            Str_Language_Txt(415) = "نام فروشگاه"
            Str_Language_Txt(416) = "بازنشانی فاکتور از شماره"
            Str_Language_Txt(417) = "صبح"
            Str_Language_Txt(418) = "لوگوی فروشگاه"
            Str_Language_Txt(419) = "حالت پایانه یکپارچه"
            Str_Language_Txt(420) = "کشوی پول"
            Str_Language_Txt(421) = "شماره مالیاتی خرید"
            Str_Language_Txt(422) = "شماره مالیاتی فروش"
            Str_Language_Txt(423) = "دریافت اطلاعات آریا"
            Str_Language_Txt(424) = "ثبت پلان های جایزه"
            Str_Language_Txt(425) = "بازیابی"
            Str_Language_Txt(426) = "پشتیبانی"
            Str_Language_Txt(427) = "مدیریت کاربران"
            Str_Language_Txt(428) = "ارسال نظر"
            Str_Language_Txt(429) = "بازیابی"
            Str_Language_Txt(430) = "پشتیبانی"
            Str_Language_Txt(431) = "افزودن مشتری"
            Str_Language_Txt(432) = "سطح دسترسی همه پست های موجود"
            Str_Language_Txt(433) = "تنظیمات مشتری"
            Str_Language_Txt(434) = "ثبت پلان های جایزه"
            Str_Language_Txt(435) = "شناسه پلان جایزه"
            Str_Language_Txt(436) = "عنوان"
            Str_Language_Txt(437) = "انتخاب"
            Str_Language_Txt(438) = "تاریخ"
            Str_Language_Txt(439) = "ثبت پلان های جایزه"
            Str_Language_Txt(440) = "شناسه پلان جایزه"
            Str_Language_Txt(441) = "عنوان"
            Str_Language_Txt(442) = "پسورد"
            Str_Language_Txt(443) = "رول"
            Str_Language_Txt(444) = "حذف"
            ' This is the second write to index 208, EditCol. Because it runs after the first,
            ' this is the default in effect, and only a file row keyed EditCol can change it.
            Str_Language_Txt(208) = "تغییر"
            Str_Language_Txt(445) = "سطح"
            Str_Language_Txt(446) = "ماشین حساب"
            Str_Language_Txt(447) = "صفحه کلید"
            Str_Language_Txt(448) = "اطلاعات سفارش"
            Str_Language_Txt(449) = "درباره نیکو"
            Str_Language_Txt(450) = "کیوسک"
            Str_Language_Txt(451) = "مبلغ افزوده را درست وارد کنید"
            Str_Language_Txt(452) = "تبلت"
            Str_Language_Txt(453) = "مبلغ افزوده را درست وارد کنید"
            Str_Language_Txt(454) = "آیا مایل به ثبت تغییرات هستید."
            Str_Language_Txt(455) = "همه"
            Str_Language_Txt(456) = "خالی"
            Str_Language_Txt(457) = "میزان ارزش هر جایزه"
            Str_Language_Txt(458) = "خرید به ازای هر جایزه"
            Str_Language_Txt(459) = "حدیث"
            Str_Language_Txt(460) = "نقل قول"
            Str_Language_Txt(461) = "شعر"
            Str_Language_Txt(462) = "نحوه دریافت سفارش"
            Str_Language_Txt(463) = "تعداد مهمان"
            Str_Language_Txt(464) = "مبلغ افزوده باید عدد مثبت باشد."
            Str_Language_Txt(465) = "تغییرات با موفقیت اعمال شد."
            Str_Language_Txt(466) = "بروز خطا در اعمال تغییرات فروشگاه با شکست مواجه شد."
            Str_Language_Txt(467) = "بروز خطا در اعمال شماره اول با شکست مواجه شد."
            Str_Language_Txt(468) = "بروز خطا در اعمال تهر موضوع"
            Str_Language_Txt(469) = "چاپگر انتخاب نشده است."
            Str_Language_Txt(470) = "نوع چاپگر انتخاب نشده است."
            Str_Language_Txt(471) = "نام چاپگر مجازی نشده است."
            ' Index 473 is MsgErrorApplingChanges. It is written before 472, which comes three
            ' lines later. Only the index decides which slot is set, so this order has no effect
            ' on the result.
            Str_Language_Txt(473) = "بروز خطا در اعمال تغییرات ناموفق بود."
            Str_Language_Txt(474) = "نام کامل وارد نشده است."
            Str_Language_Txt(475) = "جایگاهی انتخاب نشده است."
            Str_Language_Txt(472) = "تغییرات اعمال شد."
            Str_Language_Txt(476) = "تصویر سالن انتخاب نشده است."
            Str_Language_Txt(477) = "نام سالن وارد نشده است."
            Str_Language_Txt(478) = "نام یا شماره میز یا پیجر وارد نشده است."
            Str_Language_Txt(479) = "عنوان انتخاب نشده است."
            Str_Language_Txt(480) = "متن وارد نشده است."
            Str_Language_Txt(481) = "گوینده مشخص نشده است."
            Str_Language_Txt(482) = "تغییرات چاپ اعمال شد."
            Str_Language_Txt(483) = "نام اصلی تبلت وارد نشده است."
            Str_Language_Txt(484) = "نام مجازی تبلت وارد نشده است."
            Str_Language_Txt(485) = "نام کامپیوتر کیوسک وارد نشده است."
            ' Index 471 is MsgEnterVirtualPrinterName, which already got a literal a few lines up.
            ' This later write from StringTable.GetString replaces that literal, so the literal
            ' for 471 is never in effect once the defaults stage completes.
            Str_Language_Txt(471) = StringTable.GetString(872111)
            Str_Language_Txt(486) = "نام جایزه وارد نشده است."
            Str_Language_Txt(487) = "نام پلان جایزه وارد نشده است."
            Str_Language_Txt(488) = "فرمت آی پی درست نیست."
            Str_Language_Txt(489) = "اطلاعات کاربری ابتدا ذخیره و سپس رمز عبور ایجاد شود."
            Str_Language_Txt(490) = "اطلاعات کاربری ابتدا ذخیره و سپس دسترسی اضافه گردد."
            Str_Language_Txt(491) = "تغییرات اعمال  و برای تبلت رمز عبور ایجاد گردید."
            Str_Language_Txt(492) = "تغییرات اعمال و برای کیوسک رمز عبور ایجاد گردید."
            Str_Language_Txt(493) = "حجم فایل نباید بیشتر از 5 مگابایت باشد."
            Str_Language_Txt(494) = "حجم فایل نباید بیشتر از 100 کیلوبایت باشد."
            Str_Language_Txt(495) = "حجم فایل نباید بیشتر از 500 کیلوبایت باشد."
            Str_Language_Txt(496) = "بازــیابی با موفقیــت انجام شد."
            Str_Language_Txt(497) = "مشکلی پیش آمده است. لطفا دوباره سعی کنید."
            Str_Language_Txt(498) = "آیــا مایل به تهیه نسخه امنیتی از فایل ــهای برنامـه هـستید (Backup) ؟"
            Str_Language_Txt(499) = "آیــا می خـواهید فـایل نسخه امنیتی ذخیره شده جایگزین فایل های فعلی شوند؟ (Restore) "
            Str_Language_Txt(500) = "مشلکی به وجود آمده لطفا دوباره تلاش نمایید."
            Str_Language_Txt(501) = "نقل قول"
            Str_Language_Txt(502) = "باز یابی با موفقیت انجام شد."
            Str_Language_Txt(503) = "اطلاعات وارد شده صحیح نمی باشد."
            Str_Language_Txt(504) = "سطح دسترسی شما برای این قسمت کافی نیست."
            Str_Language_Txt(505) = "نام کاربری یا کلمه عبور اشتباه می باشد."
            Str_Language_Txt(506) = "واحد"
            Str_Language_Txt(507) = "غیر فعال نمودن کیوسک"
            Str_Language_Txt(508) = "فعال نمودن کیوسک"
            Str_Language_Txt(509) = "با موفقیت انجام شد"
            Str_Language_Txt(510) = "عدم موفقیت در انجام فرمان"
            Str_Language_Txt(511) = "گزارشات قرعه کشی"
            Str_Language_Txt(512) = "از تاریخ"
            Str_Language_Txt(513) = "تا تاریخ"
            Str_Language_Txt(514) = "تاریخ چاپ"
            Str_Language_Txt(515) = "ابتدا تاریخ مشخص گردد."
            Str_Language_Txt(516) = "ابتدا قیمت برای هر امتیاز مشخص گردد."
            Str_Language_Txt(517) = "قیمت بایستی عدد مثبت بزرگتر از صفر باشد."
            Str_Language_Txt(518) = "مبلغ خرید بایستی عددی باشد."
            Str_Language_Txt(519) = "تعداد قرعه کشی باید مشخص گردد."
            Str_Language_Txt(520) = "جایزه و یا نوع جایزه و یا مقدار جایزه را مشخص کنید."
            Str_Language_Txt(521) = "مقدار جایزه بایستی عددی مثبت و بزرگتر از صفر باشد."
            Str_Language_Txt(522) = "مقدار جایزه بایستی عدد باشد."
            Str_Language_Txt(523) = "ناشناس"
            Str_Language_Txt(524) = "هیچ کسی واجد شرایط قرعه کشی از آبان ماه نمی باشد."
            Str_Language_Txt(525) = "مبلغ"
            Str_Language_Txt(526) = "برنده"
            Str_Language_Txt(527) = "آقای"
            Str_Language_Txt(528) = "با شماره اشتراک "
            Str_Language_Txt(529) = "و شماره همراه "
            Str_Language_Txt(530) = "موفق به دریافت جایزه"
            Str_Language_Txt(531) = "به یک ارزش"
            Str_Language_Txt(532) = "گردیده است."
            Str_Language_Txt(533) = "آیــا مطمئـن هـستید؟"
            Str_Language_Txt(534) = "ثبت گردید."
            Str_Language_Txt(535) = "تعداد مشتریانی که واجد شرایط برای قرعه کشی شوند، صفر است."
            Str_Language_Txt(536) = "درصد بایستی نمره باشد"
            Str_Language_Txt(537) = "نام شخص تعیین نشده نمی تواند خالی باشد."
            Str_Language_Txt(538) = "اعمال موفقیت آمیز شد ."
            Str_Language_Txt(539) = "اضافه کردن تبلت"
            Str_Language_Txt(540) = "نام تبلت"
            Str_Language_Txt(541) = "دریافت سفارش از وب سایت"
            Str_Language_Txt(542) = "شروع از شماره سفارش"
            Str_Language_Txt(543) = "ثبت با موفقیت انجام شد ."
            Str_Language_Txt(544) = "آخرین کد ورودی باید عدد باشد."
            Str_Language_Txt(545) = "موردی برای ثبت شدن وجود ندارد."
            Str_Language_Txt(546) = "ارسال نظرات، درخواست و شکایات"
            Str_Language_Txt(547) = "توضیحات خود را در جریان نظر، درخواست یا شکایت وارد نمائید:"
            Str_Language_Txt(548) = "شماره تماس"
            Str_Language_Txt(549) = "شماره تلفنی که در صورت نیاز با شما تماس گرفته شود:"
            ' Index 550 is MsgQuestionSendImageToo, the last literal. With the write to 551 above,
            ' every index from 0 to 551 has a default by this point. Slots 552 to 1500 are not
            ' touched by this method.
            Str_Language_Txt(550) = "آیا قصد ارسال تصویر نیز دارید؟"

            ' Only a failure to read the file is handled in this inner block. If reading fails,
            ' Str_DataTable_Language_Txt stays Nothing and only the defaults above remain in
            ' effect.
            Dim FilePath As String = StringTable.GetString(875635)
            Try
                ' ReadAllLines opens, reads and closes the file in one call and returns one
                ' element per line, with the line breaks removed. An empty file gives a
                ' zero-length array, which passes the Nothing test below but fails the length
                ' test, so the defaults stand.
                Str_DataTable_Language_Txt = IO.File.ReadAllLines(FilePath)
                ' FileClose with no arguments is the Visual Basic runtime call that closes files
                ' opened through FileOpen. It runs only after the array is assigned. If it throws,
                ' the Catch below handles it, and the lines already read are still parsed.
                FileClose()
            Catch ex As Exception
                ' Read failures whose message contains either of these two texts are passed over
                ' silently. Any other read failure is reported, but the method still continues
                ' with the defaults, because the array was never assigned.
                If ex.Message.Contains(StringTable.GetString(875658)) = False And ex.Message.Contains(StringTable.GetString(875727)) = False Then
                    ' Only this branch reports the failure. The silence test is a substring search
                    ' on ex.Message, so whether a failure is logged depends on the exact wording
                    ' of the message the runtime produces.
                    Global.RenreNo.CurrentLogger.LogException(ex, True)
                End If
            End Try

            ' The two fixed columns come first. Their names are the headers looked up in the
            ' file's first line, and the second one holds the Topic_Txt member name of each row.
            Dim DataColumn_Language_Txt As DataColumn = DataTable1.Columns.Add(StringTable.GetString(237))
            ' This is the key column. Each row's cell here is compared with Topic_Txt member
            ' names. The same StringTable text is used to name the column, to find its position in
            ' the header and to read the cell back from rowDT.
            Dim DataColumn_Language_Txt_Eng As DataColumn = DataTable1.Columns.Add(StringTable.GetString(10565))


            ' One column per Language member, named by its ToString. A member whose name equals
            ' either fixed column makes Columns.Add throw. That exception is caught by the outer
            ' handler before any row is read.
            For Each Item In [Enum].GetValues(GetType(Global.RenreNo.MC.Language))
                ' Item is typed Object here and holds a boxed Language value. ToString on it gives
                ' the member name, not its number, and that name is both the column name and the
                ' header text searched for later.
                Dim DataColumn_Language_Txt_Lan As DataColumn = DataTable1.Columns.Add(Item.ToString)
            Next

            ' Nothing here means the file could not be read, and the table keeps its columns but
            ' no rows.
            If Str_DataTable_Language_Txt Is Nothing = False Then
                ' At least three lines are needed: a header and two texts. A file with a header
                ' and one text line is ignored entirely, and the defaults stand.
                If Str_DataTable_Language_Txt.Length > 2 Then
                    ' Header positions are looked up by name, so the columns may appear in any
                    ' order in the file. Extra columns are ignored. With a repeated header name,
                    ' FindIndex finds only the first.
                    Dim Line() As String = Str_DataTable_Language_Txt(0).Split(separators)
                    ' Row 0 is the header and is not loaded as data.
                    For Row As Integer = 1 To Str_DataTable_Language_Txt.Length - 1
                        ' NewRow gives a detached row with DataTable1's columns and every cell
                        ' DBNull. Below, every column is written before Rows.Add, either from the
                        ' line or from the fixed fill-in text, so an added row has no DBNull
                        ' cells.
                        Dim rowDT As DataRow = DataTable1.NewRow
                        ' There is no quoting, so a comma or a tab inside a text splits it into
                        ' two fields and shifts every later column of that line. Empty fields
                        ' between two separators are kept, so positions hold. A blank line gives a
                        ' single empty field, which fails on the lookups below.
                        Dim STRROW() As String = Str_DataTable_Language_Txt(Row).Split(separators)
                        ' If the header lacks this name, FindIndex returns -1. The same failure
                        ' happens if the line has fewer fields than the header position. Either
                        ' way the index is out of range, the outer Catch stops the whole load, and
                        ' rows added so far are kept.
                        rowDT(StringTable.GetString(237)) = STRROW(Line.ToList.FindIndex(Function(x) x = StringTable.GetString(237)))
                        ' The key is copied untrimmed. A key written as Receipt followed by a
                        ' space is stored that way and later matches no Topic_Txt member name, so
                        ' that row changes no text.
                        rowDT(StringTable.GetString(10565)) = STRROW(Line.ToList.FindIndex(Function(x) x = StringTable.GetString(10565)))
                        ' Worked example: the header has the fixed column at position 0, the key
                        ' column at 1, and three language columns at 2, 3 and 4, the chosen
                        ' language at 4. The line x,Receipt,a,b,c stores a, b and c in their cells
                        ' and sets Str_Language_Txt(30) to c, since Receipt is 30.
                        For Each Item In [Enum].GetValues(GetType(Global.RenreNo.MC.Language))
                            ' A missing language column is allowed and handled below. Only the two
                            ' fixed columns are required.
                            Dim iRow As Integer = Line.ToList.FindIndex(Function(x) x = Item.ToString)
                            ' A position of 0 is valid and passes this test. Only -1 means the
                            ' header has no field named after this Language member.
                            If iRow > -1 Then
                                ' The field is copied verbatim, spaces included. If this line has
                                ' fewer fields than iRow needs, STRROW(iRow) throws, so this row
                                ' and every row after it are not added.
                                rowDT(Item.ToString) = STRROW(iRow)
                                ' Languages are matched by enum name, not by number, so the header
                                ' must spell the member exactly as ToString gives it.
                                If Item.ToString = Language.ToString Then
                                    ' Every data row scans all Topic_Txt members. About 552
                                    ' members are checked per row until the name matches.
                                    For Each Item_Num In [Enum].GetValues(GetType(Topic_Txt))
                                        ' rowDT returns an Object holding the key string, so this
                                        ' = is a late-bound string comparison with the member
                                        ' name. For [Error] the name compared is Error. For
                                        ' DayofWeek1 it is DayofWeek1, even though its value is
                                        ' 270.
                                        If Item_Num.ToString = rowDT(StringTable.GetString(10565)) Then
                                            ' The enum value is used directly as the array index.
                                            ' An empty cell in the chosen language's column
                                            ' therefore replaces the Persian default with an empty
                                            ' string. A row whose key matches no Topic_Txt name
                                            ' changes no text, but it is still added to the table.
                                            Str_Language_Txt(Item_Num) = STRROW(iRow)
                                            ' Exit For leaves only the search over Topic_Txt. The
                                            ' loop over Language members continues, so the later
                                            ' language fields of this line are still copied into
                                            ' the row.
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' Cells for a language the file has no column for get this fixed
                                ' text, so every language column of every row holds a value.
                                rowDT(Item.ToString) = StringTable.GetString(875766)
                            End If
                        Next
                        ' The row is added only after all its cells are filled. A row that throws
                        ' partway is never added.
                        DataTable1.Rows.Add(rowDT)
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any failure while building the table or parsing rows ends the load here. Texts
            ' copied before the failure keep their new values, and later rows keep their defaults.
            Global.RenreNo.CurrentLogger.LogException(ex, True)
        End Try
        ' Assigned outside the Try, so the shared table is replaced on every call. After a failure
        ' it is the partly filled table, not the previous one.
        Data_Table_Language_Txt = DataTable1
    End Sub

    Public Class Language_Info
    End Class

    ''' <summary>
    ''' New String(1500) gives indices 0 to 1500, 1501 slots. Topic_Txt values currently end at 551.
    ''' Any member valued above 1500 would make the assignment in Load_Language throw.
    ''' </summary>
    Public Str_Language_Txt As String() = New String(1500) {}
    ''' <summary>
    ''' Nothing until Load_Language has run once. Each call replaces it with a new table whose
    ''' columns are the fixed column, the key column and one per Language member, in that order. A
    ''' reference to an older table keeps the older rows.
    ''' </summary>
    Public Data_Table_Language_Txt As DataTable
    ''' <summary>
    ''' A field may be separated by either character, and both can be mixed in one file. Neither can
    ''' appear inside a translated text.
    ''' </summary>
    Private separators As Char() = {","c, ControlChars.Tab}
    ''' <summary>
    ''' Member values are the indices into Str_Language_Txt, and member names are the keys in the
    ''' translation file's key column. Renaming a member breaks its file rows. Inserting a member
    ''' shifts every later value away from the defaults in Load_Language, up to the next explicit
    ''' value.
    ''' </summary>
    Public Enum Topic_Txt
        ''' <summary>
        ''' Unit is the first member and has no explicit value, so it is 0. Its text is at index 0
        ''' of Str_Language_Txt.
        ''' </summary>
        Unit
        UserName
        Today
        OrderNo
        OrderAmount
        Discount
        LastOrder
        Amount
        No
        Kiosk
        Cash
        SalesPersonBarCode
        SalesPersonName
        Net
        UnpaidOrder
        PaidOrder
        UndeliverOrder
        CanceledOrder
        StuffSetting
        Reporting
        SubscribersCouriers
        Warehousing
        BusinessSetting
        Accounting
        TotalSoldAmount
        TotalSoldItem
        TotalFacture
        TotalSales
        Total
        Number

        ''' <summary>
        ''' Explicit 30 restarts numbering after Number, which is 29. The block from here through
        ''' MsgErrorEnterPassword fills 30 to 95 exactly. One more member in it would give two names
        ''' the value 96, the same as CashPrint.
        ''' </summary>
        Receipt = 30
        ''' <summary>
        ''' Row is 31, one more than the explicit Receipt. Its default matches that of No at 8, but
        ''' the two are distinct keys.
        ''' </summary>
        Row
        Topic_
        Del
        Add
        Minus
        Price
        Roll
        Password
        Enter
        ''' <summary>
        ''' MsgWrongPass is 40. MsgWrongUserorPass at 47 and MsgMainSettingUserNamePasswordWrong at
        ''' 505 are separate keys for similar messages, each with its own slot.
        ''' </summary>
        MsgWrongPass
        MsgProgramisRunning
        MsgStoreisnotDefineforYou
        MsgAccessisnotDefine
        MsgStoreisnotDefine
        MsgWrongFiscalYear
        MsgSelectFiscalYear
        MsgWrongUserorPass
        MsgUnAccesstoEnter
        MsgProgramisInactive
        MsgDongleisnotConnected
        MsgNormalisActive
        MsgHolidayisActive
        MsgErroronChangeStatus
        MsgOrderisEmpty
        MsgDataOverflow
        MsgTimeout
        MsgServerError
        MsgErroronUploadImage
        MsgErroronSendData
        MsgNoOrder
        MsgErroronProtocol
        MsgSendSuccessfully
        MsgErroronUpload
        MsgErroronEmailSetting
        MsgErrorEmptyForSubmit
        MsgCheckForConferm
        MsgUndefinedWarehouse
        MsgUndefinedSeller
        MsgConfermMsgForCustomer
        MsgErrorInCorrectOrder
        MsgNoPhoneRegistered
        MsgNoOrderToCancel
        MsgAlreadyCanceled
        MsgErrorNotEnoughLength
        MsgErrorNotNumeral
        MsgCancelReservation
        MsgSelectClientToPost
        MsgErrorTableAlreadyReserved
        MsgErrorTableMustChosen
        MsgErrorTableNotFound
        MsgErrorChoseAPostMan
        MsgConfermCancelingOrder
        MsgErrorNotPaidTable
        MsgErrorChoseingItem
        MsgErrorChoseingOrder
        MsgErrorRepetitious
        MsgErrorNotGrantedPermission
        MsgErrorNoRowsForPrint
        MsgConfermNewCustomer
        MsgErrorConfermDelivery
        MsgbespokenDone
        MsgErrorNotFoundSubsciber
        MsgErrorNotFoundCode
        MsgErrorYouAreNotAuthrized
        MsgErrorEnterPassword
        ''' <summary>
        ''' Explicit 96 pins this member and everything after it. MsgErrorEnterPassword before it is
        ''' 95, so the implicit and explicit numbering meet with no gap.
        ''' </summary>
        CashPrint = 96
        ''' <summary>
        ''' CashPrintNetOrder is 97, the first member numbered implicitly after the explicit 96.
        ''' </summary>
        CashPrintNetOrder
        MgQPreparationPlace
        Notice
        Warning
        Message
        ''' <summary>
        ''' The brackets only escape a keyword. The member's name, and its key in the file, is Error
        ''' without brackets, as with Is, IsNot, To and From.
        ''' </summary>
        [Error]
        Submit
        Empty
        FiscalYear
        Create
        Order
        EditOrder
        Reprint
        Bespoken
        NetCash
        KioskCard
        KioskBon
        CardPayment
        BonPayment
        CreditPayment
        CashPayment
        NetOrder
        KioskOrder
        Tablet
        Post
        Courier
        Away
        Personal
        Topic
        Qty
        Pocket
        Nylon
        PlasticBag
        PersonalDiscount
        Tax
        PacketDiscount
        TotalAmount
        TotalBuy
        TotalItem
        ServiceRight
        Delivery
        ReadyforDelivery
        ''' <summary>
        ''' Canceled is 139 and is a different key from CanceledOrder at 17. A file row must name
        ''' the exact member whose slot it is meant to change.
        ''' </summary>
        Canceled
        Delivered
        Paid
        Unpaid
        All
        Hadith
        Poem
        Quot
        CustomerName
        SubscriberName
        SubscriberCode
        Tel
        Address
        CourierName
        Company
        Nobat
        BonCode
        Signature
        OrderItemsof
        ElseStuff
        Deliver
        Cancel
        Conferm
        Description
        Print
        FoodsInterests
        ''' <summary>
        ''' [Is] is 165 and [IsNot] is 166. The defaults list writes both in the run that follows
        ''' index 164.
        ''' </summary>
        [Is]
        [IsNot]
        AddedtoList
        Report
        Item
        NumberOf
        NotEnoughInWarehouse
        NumberOfOrder
        ConfermCancelation
        TableInUseFor
        Being
        Calculator
        Keyboard
        Line1
        Line2
        Line3
        Line4
        Name
        Search
        Edit
        Saloon
        Pay
        Reset
        Sent
        MsgErrorSendingEmail
        ExitBut
        KioskOrTableSetting
        RBTablet
        RBKiosk
        AddKioskButt
        NormalMode
        HolidayMode
        KioskOrTabletSubmitOrEdit
        SaveMode
        KioskIDCol
        TabletIDCol
        KioskNameCol
        KioskPCNameCol
        TableOriginalNameCol
        KioskLocationCol
        POSBankAccountCol
        StoreCol
        ActiveCol
        EditCol
        SettingCol
        DetailCol
        Quoted
        TitleCol
        ''' <summary>
        ''' Language here is a Topic_Txt member with value 213, not the MC.Language type that
        ''' Load_Language takes. That parameter's type is written out with its full path, so the two
        ''' names never meet.
        ''' </summary>
        Language
        QuoteCol
        FromCol
        ConfirmAndEditQuote
        Lottery
        PrintButt
        CustomerCodeCol
        GiftCol
        GiftAmountCol
        GiftTimeCol
        GiftDateCol
        PeopleNumber
        SpecialGift
        GiftTier
        [To]
        [From]
        RBLottery
        RBLotteryReport
        ValuePerPoint
        GiftValue
        LotteryStart
        SearchLottery
        AwardSetting
        RBDiscount
        RBAward
        SaveGiftPlan
        SaveKiosk
        SaveQuote
        GiftPlanIDCol
        CommentIDCol
        TopicColGiftPlan
        DiscountCol
        MaxDiscountCol
        DiscountPerCol
        MinBuyCol
        MaxBuyCol
        SpaceCol
        RankIDColGiftPlan
        GiftIDColGiftPlan
        ActiveColGiftPlan
        ShowCol
        GiftIDCol
        TopicColGift
        PriceCol
        RankIDColGift
        ActiveColGift
        HowManyPeopleAPrize
        FreeUpTo
        HowToRun
        ActiveColGiftUnitPrice
        HowManyPeopleAPrizeUnitPrice
        ''' <summary>
        ''' DayofWeek7 is 264, and the six members after it count up to DayofWeek1 at 270.
        ''' </summary>
        DayofWeek7
        DayofWeek6
        DayofWeek5
        DayofWeek4
        DayofWeek3
        DayofWeek2
        DayofWeek1
        WhichDaysofWeek
        ToWhatHour
        FromWhatHour
        BonusCapPerDay
        Gifts
        LotteryDiscountSetting
        SaveGift
        SaveAwardSetting
        SaloonSetting
        SaloonNumber
        TableIDCol
        TopicColTable
        DelColTable
        ActiveColTable
        KioskActiveCol
        TableStatusIDCol
        SaloonIDColTable
        ConfirmAndEditTableOrPager
        ConfirmAndEditSaloon
        SaloonIDCol
        TopicColSaloon
        ImaColSaloon
        DelColSaloon
        SMSPanel
        FullNamTxtAdd3
        FullNamTxtAdd2
        FullNamTxtAdd1
        FullNamTxtAdd
        OrderingNumTxtAdd
        SendBy
        Neither
        PayamakPanel
        Modem
        MessageWhenTableEmpty
        MessageWhenCarrierSent
        SMSPanelSetting
        NumberType
        Tracking
        Negin
        Raz
        Nornemex
        Nik
        KaveNegar
        Negaresh
        CreditButt
        SubscriptionIDOrNumber
        SMSPanelPassword
        SMSPanelUsername
        ''' <summary>
        ''' MessageWhenBuying is 319, and MessageWhenPreparing after it is 320.
        ''' MessageWhenBuyingfromNet, with a similar name, is the last member at 551.
        ''' </summary>
        MessageWhenBuying
        MessageWhenPreparing
        PrinterManager
        PrinterID
        PrinterNameCol
        PrinterTypeIDCol
        GoodTypeIDCol
        DeliveryTypeIDCol
        InstanceNameCol
        IsChildCol
        ActiveCol1
        MarginCol
        DelPrinterCol
        CBDiffDelivery
        CBBarcode
        CBNotShowReadyforDeliveryOrderNo
        CBBespoken
        CBReadyforDelivery
        CBElseGoodTypeShow
        CBBarcodeforReadyPlace
        CBLandscape
        CBGuestNo
        CBTableHeader
        CBWaitingOnes
        CBWaitingTime
        CBMergePrint
        CBCashierNameShow
        CBFillRect_BorderRect
        CBPayBillShow
        CBItemsNumber
        CBShowPrinterName
        CBPlaceShow
        CBKioskOrderShow
        CBChildSubtitleShow
        PrintSetting
        AddPrinter
        SavePrintSetting
        SavePrinter
        StoreManagement
        Butt_ReceiveOrders
        ResetButt
        ResetOrderButt
        KioskActiveButt
        BusinessBusinessSetting
        AddAllButt
        AddQuoteButt
        AddPoemButt
        AddHadithButt
        BottemFishMessage
        Lb_CourierMsg
        BottemFishMessageKisok
        MainSettingWareHouse
        POSAccuont
        CBPrintAfterConfirmDastiOrder
        CBNotifyTabletOrder
        CBNotifyNetOrder
        CBNotifyKioskOrder
        CBShowNotification
        CB_PrintForEditedOrder
        CBSendBuySMSAutomatically
        CBBarcodeforReadyDelivery
        CBShowGuestNumber
        CBInstancePrintForKiosk
        CBPrintForCourier
        CBShowDeliveryVal
        CBShowPrintVal
        CBUpdateDelivery
        CBInstancePrintForTablet
        CBAccountingFacture
        CBAccountingOrder
        CBFontFit
        CBPreparationPrintForCourier
        CBSendCourierSMSAutomatically
        CBNetActive
        CBRefreshOrders
        CBCourier
        CBDiscount
        CBPager
        CBBespokenActive
        CBCashPrint
        CBCashPrintNetOrder
        CBColorGoodType
        CBGoodIDShow
        CBSeperationKioskPrint
        CBOficialPrint
        CBAddedValue
        CBRePrint
        CBZero
        CBInstancePrintForCourier
        CBRest
        CBShowReady
        CBKIoskDiscount
        CBGeneralDiscount
        ''' <summary>
        ''' TaxtoAllGoodsButt is 412. Parts of a name such as Butt, Col, CB or RB make no difference
        ''' to loading: every member is matched against the file by its whole name.
        ''' </summary>
        TaxtoAllGoodsButt
        RBDetachMode
        TheEndofWorkingDay
        StoreName
        ReceiptNumberFrom
        Morning
        StoreLogo
        RBTotalMode
        CashDesk
        PurchaseValueAddedCode
        SalesValueAddedCode
        GetDataAryaButt
        SaveStore
        RestoreBut
        BackupBut
        UserMeneger
        But_SendComment
        RestoreBut_1
        BackupBut_1
        AddButtCustomer
        DefineAccessLevelofPositions
        CustomerManagement
        SaveRollAccess
        PageIDCol
        TopicCol
        SelectCol
        DateLab
        SaveUserManager
        PersonalIDCol
        FullNameCol
        PassWordCol
        RollIDCol
        DelCol
        ColRoll
        CB_Cal_Butt
        CB_Key_Butt
        CB_OrderInfo
        CB_AboutNiku
        TabKiosk
        TextBox8Kiosk
        TabTablet
        TextBox8Tablet
        MsgSubmitChanges
        MainSettingAll
        MainSettingEmpty
        MainSettingGiftValue
        MainSettingValuePerPoint
        MainSettingHadith
        MainSettingQuote
        MainSettingPoem
        MainSettingConfirmTelephone
        NumberofGuests
        MsgAddedValueMustBePositive
        MsgChangesAppliedSuccessfully
        MsgErrorApplingStoreChangesFailed
        MsgErrorApplingFirstNumberFailed
        MsgErrorApply
        MsgChoosePrinter
        MsgChoosePrinterType
        ''' <summary>
        ''' MsgEnterVirtualPrinterName is 471, the slot whose default Load_Language writes twice,
        ''' the second time from StringTable.
        ''' </summary>
        MsgEnterVirtualPrinterName
        MsgSMSInfoChangeAppliedSuccessfully
        MsgErrorApplingChanges
        MsgEnterFullName
        MsgChoosePosition
        MsgEnterSaloonImage
        MsgEnterSaloonName
        MsgEnterTableNameorNumberorPager
        MsgChooseTitle
        MsgEnterText
        MsgWhoSaidThis
        MsgPrintChangesAppliedSuccessfully
        MsgEnterTabletActualName
        MsgEnterTabletVirtualName
        MsgEnterKisokComputerName
        MsgEnterGiftName
        MsgEnterGiftPlanName
        MsgInvalidIPFromat
        MsgSaveFirstThenCreatePassword
        MsgSelectPositionFirst
        EditTablet
        EditKiosk
        ''' <summary>
        ''' MsgFileOverSize50 is 493. MsgFileOverSize100 follows at 494 and MsgFileOverSize500 at
        ''' 495.
        ''' </summary>
        MsgFileOverSize50
        MsgFileOverSize100
        MsgFileOverSize500
        MsgBackUpTakenSuccessfully
        MsgProblemTakingBackUp
        MsgQuestionGettingBackUp
        MsgQuestionRestoreBackUp
        MsgPrblemRestoringBackUp
        Quote
        MsgBackUpRestoreSuccessfully
        MsgEnteredInfoisWrong
        MsgNotEnoughClearince
        MsgMainSettingUserNamePasswordWrong
        MainSettingUnit
        DeactivateKiosk
        ActivateKiosk
        DoneSuccessfully
        Failed
        LotteryReport
        FromDate
        ToDate
        PrintDate
        MsgChooseDateFirst
        MsgChoosePriceForEveryPointFirst
        MsgPriceMustBiggerThanZero
        MsgPriceForEveryPointMustNumber
        MsgEnterNumberofLotteryWinner
        MsgSelectorEnterGiftRafflePrizeGiftCategoryGiftAmount
        MsgPrizeValueMustBiggerThanZero
        MsgPrizeValueMustNumber
        Unknown
        MsgNooneEligibleForDraw
        Money
        Winner
        MrOrmz
        WithSubscriptionNumber
        AndPhone
        PrizeWinner
        WithValue
        HasBeen
        AreYouConferm
        Submited
        NoOneWithConditionsForLottery
        MsgDiscountMustNumber
        MsgPersonNameEmpty
        MsgApplySuccessfully
        AddingTablet
        TabletName
        ReceiveOrderFromNet
        FromOrderNumber
        MsgSavedSuccessfully
        MsgLastCodeMustNumber
        MsgSettingNotExisted
        SendCommentsRequestsComplaints
        EnterDescriptionCommentRequestComplaints
        MainSettingContactNumber
        EnterContactNumbertoFollowUp
        ''' <summary>
        ''' MsgQuestionSendImageToo is 550, the last slot with a literal default. Only
        ''' MessageWhenBuyingfromNet comes after it.
        ''' </summary>
        MsgQuestionSendImageToo
        ''' <summary>
        ''' Last member, value 551. New members are safest added after it, where they take 552 and
        ''' up and shift nothing.
        ''' </summary>
        MessageWhenBuyingfromNet
    End Enum


    ''' <summary>
    ''' Fields declared with Dim inside a Structure are public. All five are plain strings, with no
    ''' conversion or checking here.
    ''' </summary>
    Public Structure SelectionCashierSetting
        ''' <summary>
        ''' Because this is a Structure, assigning one variable of this type to another copies all
        ''' five fields, so changing the copy leaves the original unchanged. A new instance starts
        ''' with every field Nothing.
        ''' </summary>
        Dim TurnOverEnddayCash As String
        Dim DefaultConntentTurnOverEnddayCash As String
        Dim TurnOverEnddayCashNetOrder As String
        Dim DefaultConntentTurnOverEnddayCashNetOrder As String
        Dim SendWhenCuerier As String
    End Structure


End Module
End Namespace
