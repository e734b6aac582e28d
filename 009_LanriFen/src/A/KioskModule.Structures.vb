' Declares the structures and enumerations that the other parts of KioskModule pass around, such
' as BasketLine, GoodOption, DateRecord, UserRecord, FooterPhrase and SettingsRecord. Each
' structure holds only public fields and no methods, so the code that fills, checks and reads them
' lives outside these types. Several records nest. ce2ade1885f0b2cd532843b278506a7cd holds
' c226efae22abe2ce9679b41fac1adfcc2 items, BasketLine holds GoodOption and
' ce2ade1885f0b2cd532843b278506a7cd arrays, and c1fa99bf791670470bb7914144c240385 and
' cec22fc3ff6c8fb275744da754193271b hold BasketLine and OrderKindFlags arrays. Structures copy by
' value, but their String, array, List and Image fields copy only the reference, so a copied
' record shares its collections with the original.
Namespace A
Partial Module KioskModule
#Region "Structs"
#Region "T"
    ''' <summary>
    ''' None of these fields has an initializer. A new instance therefore starts with zeros, False
    ''' and Nothing, so DifferenceList, c02f1dd2dcfb513f6218a455c0516871d,
    ''' cc4291ed57857eac1808d59fccd5fd990 and PrintLocation must be assigned before they are used.
    ''' </summary>
    Public Structure c11c8d882d778a66f813849a44d2634b2
        Public RecordId As Int32
        Public c5fe0bd688de2c5a8d696c1abcea41825 As Int32
        Public DisplayName As String
        ''' <summary>
        ''' UnitPrice and cf08c064c80c8b935319aefd0dad0b26e are ULong, which cannot hold negative
        ''' amounts. Mixing them with the Decimal field below in arithmetic widens the result to
        ''' Decimal.
        ''' </summary>
        Public UnitPrice As ULong
        Public cf08c064c80c8b935319aefd0dad0b26e As ULong
        Public c7b510fa1fe44873b79a548df1d749995 As Decimal
        ''' <summary>
        ''' Enum c4a9689747aa5222218d75f8037eeec08 names only the values 1 and 2. In a default
        ''' instance this field holds 0, which matches no named member, so code that selects on it
        ''' needs a branch for 0 or must set the field explicitly.
        ''' </summary>
        Public cb711688be4532dce1d85d003c83a4a26 As c4a9689747aa5222218d75f8037eeec08
        Public PrintLocation As Byte()
        Public c0f45039e29b29054a4284d6a6d081353 As String
        Public c25358ad084e3598e13f395007a09365d As Boolean
        Public ca07a2ed1642fdc31a21a8e32cfd9f42b As Boolean
        Public cbce3061e344b77dae091a2cacd8c91cb As Int32
        ''' <summary>
        ''' A List(Of GoodOption) hands back copies of its structure items, so a field of one
        ''' element cannot be assigned through the indexer. Read the item, change it, then store it
        ''' back at the same index.
        ''' </summary>
        Public DifferenceList As List(Of GoodOption)
        Public c02f1dd2dcfb513f6218a455c0516871d As List(Of ccbd7276f684e91c25a0c892dfbb90efc)
        Public cc4291ed57857eac1808d59fccd5fd990 As Int32()
        Public WaitMinutes As Int32
        Public UnitKind As Integer
        Public CanvasTag As String
        Public c555df307c8c47fcd8269c7b8a0068384 As Boolean
        Public NotEligible As Boolean
        Public cba48f0e007f8a47f7033334aa34c5bf2 As Int32
        ''' <summary>
        ''' DiscountRate is Int32 here but Int16 in BasketLine and SettingsRecord. Copying this
        ''' value into those fields narrows it, and anything outside -32768 to 32767 does not fit.
        ''' </summary>
        Public DiscountRate As Int32
        Public c9115fbbb292703ce61fc91e2ab1ba19a As Int32
        Public c137879eb6edf61ba7c9d5b473d56dfff As Int32
        Public c25e91ac66094ef38e81b75e26e0768c9 As Int32
        Public c49993c6e6769dd041ebf1cc092a5f942 As Long
        Public c80666a26678a90119cf0cf74695bca05 As Boolean
        Public ce1dc3a3e1562e0d66ffc487ea1f35e97 As Boolean
        Public IsActive As Boolean
    End Structure
#End Region
#Region "U"
    ''' <summary>
    ''' Holds only an Int32 id, a name and an active flag. A default instance has a Nothing name.
    ''' </summary>
    Public Structure c12e4af7044378ac6cda3500d7aa183b2
        Public RecordId As Integer
        Public DisplayName As String
        Public IsActive As Boolean
    End Structure
#End Region
#Region "V"
    ''' <summary>
    ''' Combines a BasketLine array, an OrderKindFlags array and a String array with many Int32
    ''' counters. With array fields, unlike List fields, arr(i).Field = value edits the stored
    ''' element in place.
    ''' </summary>
    Public Structure c1fa99bf791670470bb7914144c240385
        Public ItemCount As Int32
        Public c5fe0bd688de2c5a8d696c1abcea41825 As Int32
        Public c7155a2065dc61162d02e83611471efe3 As Boolean
        Public c7b510fa1fe44873b79a548df1d749995 As ULong
        Public c5b856479d972978c234d0a74a8456b69 As ULong
        Public c530a37b0544eee8a6d3bff75f36ebfa5 As String()
        Public c1955083b00f31bb615d5d9b263346176 As OrderKindFlags()
        Public cbed80a1a465c7f44ffbad213854ff586 As Int32
        Public cf5797d4b28bfcff616154374f4ef824a As Int32
        Public c461a6501d8c6ad7238225d009ce29534 As String
        Public cde62163e44096be1990ba25ff8cbc03e As String
        Public c6b49040b5ecfdf2c41422605a13742f3 As Int32
        Public cf9339f96824bcf58dfef27a9b04f7243 As Int32
        Public ce899133551920e59b30e9bc4f4498bfa As Int32
        Public cfa69bf191dad67f91ecfdba591b30d63 As Int32
        Public cc7a81dfe2f55258dcf9be9229b1d5a60 As Int32
        ''' <summary>
        ''' RecordId here is a Guid, while every other structure in this module uses an Int32
        ''' RecordId. Ids from this record cannot be compared or stored alongside theirs without a
        ''' conversion.
        ''' </summary>
        Public RecordId As Guid
        Public c6a199422fbf4ec81cec4d6f355be0d2d As Boolean
        Public c76391165dd0a3cb7ca707228c5940620 As Int32
        Public c20ae73b46c418bf4da751ffdc9a37a95 As Int32
        Public cc38361d6b7cf236159cca443bbc073ed As String
        Public c5e888ce8c5a3ac96611c456cadad92ba As Int32
        Public c5ff62add6798302ce181084ee7d04340 As Int32
        Public cfd2372ccb597933ba33b4a3618082e03 As Int32
        ''' <summary>
        ''' TaxRate is Int32 here but Decimal in SettingsRecord. Converting the Decimal with CInt
        ''' rounds half to even, so 8.5 becomes 8 and 9.5 becomes 10, and the fraction is lost.
        ''' </summary>
        Public TaxRate As Int32
        Public c38021ec9a4c07164efbcdbb81457559b As Int32
        Public ca821ae57f9c142196f2aab5b20844c5d As Int32
        Public cd7dfc265b19826fdfcc54e3ca6e4ea83 As Boolean
        Public c4f86142d7d1930895d04ac76e03b37ff As ULong
        Public cdc4819916ee3c27ade36bccee61a0bf9 As BasketLine()
        Public c2e563748edeba61f1e386f9d39262ada As Boolean
        Public c3d7602fe8d2ee6ebc56a4bdd32acbcf6 As Int32
        ''' <summary>
        ''' PrintWaitingCount is an Int32 count here, while SettingSwitchSet has a Boolean field
        ''' with the same name. The two cannot be assigned to one another.
        ''' </summary>
        Public PrintWaitingCount As Int32
    End Structure
#End Region
#Region "W"
    Public Structure c226efae22abe2ce9679b41fac1adfcc2
        Public RecordId As Int32
        Public DisplayName As String
        ''' <summary>
        ''' A minimal id, name and ULong price triple, stored as elements of
        ''' ce2ade1885f0b2cd532843b278506a7cd.c803ea3f814ea543fc6474ffc4a433ed5.
        ''' </summary>
        Public UnitPrice As ULong
    End Structure
#End Region
#Region "X"
    ''' <summary>
    ''' Holds 24 Boolean fields and nothing else, so a default instance has every switch False.
    ''' c44f699fc82d4c3bf9e46bc152791b0a5 also appears as a Boolean in SettingsRecord, and the two
    ''' copies are separate storage.
    ''' </summary>
    Public Structure SettingSwitchSet
        Public c3d36315d83ecd92fa49208d54b5e6aa4 As Boolean
        Public cf99a84a53c7bc458e3acd4429cd5c47f As Boolean
        Public c44f699fc82d4c3bf9e46bc152791b0a5 As Boolean
        Public c51ba0567fb7b40bcc98474ca2b673059 As Boolean
        Public c41186f4ed5bbd5ed5e24636d80e9d9e2 As Boolean
        Public PrintWaitTime As Boolean
        Public PrintOnlineUser As Boolean
        Public QuickOrder As Boolean
        Public c0f98aaaea3002f1f2ee7318fbdb9ba38 As Boolean
        Public c7c940073e4b4921da614d148729d86dd As Boolean
        Public c4fd33df4b6d185bbc5928681ffd51960 As Boolean
        Public PrintPlaceName As Boolean
        Public PrintPackCount As Boolean
        Public FillHeaderRect As Boolean
        Public c8a3076feb645681d904c6b80d3ba5eb6 As Boolean
        Public PrintWaitingCount As Boolean
        Public PrintGuestNumber As Boolean
        Public c119c3b5a0d85b021274eb7c7d6fa5bcb As Boolean
        Public PrintReadyOnly As Boolean
        Public ca6feb612d860b5b5adb636a7292fcb06 As Boolean
        Public c90fef180d3a9d64a8e24a7c8571b316e As Boolean
        Public cb2ece5345d2e0aa13f27e428b12d5498 As Boolean
        ''' <summary>
        ''' cf5416955dd7093985403490f135e4cf6 is also a member name of enum
        ''' cf483ebbfd7a2c35e606b66e522a7daf7. Enum members are always reached through their type
        ''' name, so the two never collide.
        ''' </summary>
        Public cf5416955dd7093985403490f135e4cf6 As Boolean
        Public PrintGoodsTotal As Boolean
    End Structure
#End Region
#Region "Y"
    ''' <summary>
    ''' Unlike the other records, GoodOption stores UnitPrice as a String. Adding it to ULong prices
    ''' needs a parse, for example Decimal.Parse("2500") gives 2500. A default instance holds
    ''' Nothing there, and that makes Decimal.Parse throw.
    ''' </summary>
    Public Structure GoodOption
        Public RecordId As Int32
        Public DisplayName As String
        Public UnitPrice As String
        Public c644205c4ddc6771f9be3f9486ccf53e0 As Boolean
        ''' <summary>
        ''' ItemCount is Int32 here but Decimal in BasketLine. Copying a fractional BasketLine count
        ''' into this field drops the fraction.
        ''' </summary>
        Public ItemCount As Int32
        Public c05ee74ec8e85a3844aa526d2546aefb1 As Boolean
        Public c97db0cd7a77517460e2c31f9e17c806b As Int32

    End Structure
#End Region
#Region "Z"
    ''' <summary>
    ''' Holds nine Boolean fields, all False by default. cf9339f96824bcf58dfef27a9b04f7243 is Int32
    ''' and DifferenceList is a List in other records, so these same names mean Booleans only in
    ''' this type.
    ''' </summary>
    Public Structure ExtraSwitchSet
        Public cf9339f96824bcf58dfef27a9b04f7243 As Boolean
        Public cc27b354aeaeb5745c0bd13fdf073b656 As Boolean
        Public c5ea17eec486d0adfca5c58848bcf3732 As Boolean
        Public cc576a02f3e0bf7770be9f213def351aa As Boolean
        Public DifferenceList As Boolean
        Public cf53802f131a0fc263a361425f243f762 As Boolean
        ''' <summary>
        ''' TaxEnabled and TaxPerItem are independent flags. Nothing in this type prevents
        ''' TaxPerItem being True while TaxEnabled is False.
        ''' </summary>
        Public TaxEnabled As Boolean
        Public TaxPerItem As Boolean
        Public c1c509e44f0336706d48dca4bc02336ef As Boolean
    End Structure
#End Region
#Region "AA"
    ''' <summary>
    ''' Most of this record is text held beside one FullDateTime. The strings do not follow
    ''' FullDateTime when it changes, so they must be rebuilt together with it. A default
    ''' FullDateTime is DateTime.MinValue.
    ''' </summary>
    Public Structure DateRecord
        Public c32b4d87cc5d6cc0da410e96f02abfe8b As String
        Public MonthText As String
        Public DayText As String
        ''' <summary>
        ''' WeekdayIndex is unsigned, so it cannot hold -1 as a not-set marker. A default instance
        ''' holds 0 here.
        ''' </summary>
        Public WeekdayIndex As UInt16
        Public DayOfMonth As String
        Public ShortDate As String
        Public InvariantDayNameText As String
        Public DayName As String
        Public MonthTitle As String
        Public DayNumberText As String
        Public ClockText As String
        Public cab02e990cb60bddc2a11fdda9e4b896e As String
        Public FullDateTime As DateTime
        Public ReceiptDateText As String
        Public ce8f11eb15926cbe9a9908f60b8d57ddd As String
        Public cc2a61c9590785ca45282c9994b0053b8 As Int32
    End Structure
#End Region
#Region "AB"
    ''' <summary>
    ''' Holds an Int32 id with two strings. Both strings are Nothing until they are assigned.
    ''' </summary>
    Public Structure UserRecord
        Public RecordId As Int32
        Public UserName As String
        Public ce3d9cd8f57e4719ae6fe3746a9fa6085 As String
    End Structure
#End Region
#Region "AC"
    ''' <summary>
    ''' GroupCode is an Int32, the same type as BasketLine.GroupCode, so values can be copied across
    ''' without conversion.
    ''' </summary>
    Public Structure ca0a832aeaf9675682745324c52602218
        Public RecordId As Int32
        Public cf67268a3f7c6504f65e52b6e25c5316d As String
        Public c5fe0bd688de2c5a8d696c1abcea41825 As Int32
        Public GroupCode As Int32
        Public c3442c2ee51d13276462ef52ba232f3b5 As String
        Public c15359796855e0cc4b0ddbce93e36b85a As Boolean
        Public IsActive As Boolean
        Public cd54b125a25931fc5a038ce5e916c0a84 As Int32
        Public cb0e372d77e044eb8963ed9f824f7fced As Int32
    End Structure
#End Region
#Region "AD"
    ''' <summary>
    ''' Shares the field names c555df307c8c47fcd8269c7b8a0068384, NotEligible and IsActive with the
    ''' first structure and with BasketLine, all of them Boolean.
    ''' </summary>
    Public Structure cad57b10932199cbcca236168af399de6
        Public RecordId As Int32
        Public DisplayName As String
        Public c09c3ae9d1a8f941fab8e2351e728977e As String
        Public cec0c96f7486d1984420c6c765088b5ea As Int32
        Public c555df307c8c47fcd8269c7b8a0068384 As Boolean
        Public cbe4e640f389e0024a83ecdaed542ff24 As Int32
        Public NotEligible As Boolean
        Public IsActive As Boolean
    End Structure
#End Region
#Region "AE"
    ''' <summary>
    ''' This is a very large structure. Passing it ByVal copies every field, and changes made to
    ''' that copy never reach the caller, so an updated value must be passed ByRef or returned and
    ''' reassigned.
    ''' </summary>
    Public Structure SettingsRecord
        Public cf67268a3f7c6504f65e52b6e25c5316d As String
        Public ShopName As String
        ''' <summary>
        ''' Image implements IDisposable. Copies of this record share one Image object, so disposing
        ''' it through one copy disposes it for all of them.
        ''' </summary>
        Public LogoImage As System.Drawing.Image
        Public c81557d29297800f0eb04ff01563ad145 As String
        Public c9c56ae51567be907c64ed3c3dd08aad6 As String
        Public c9fd0d28b4a79af80e910c5a0c5b22260 As String
        Public cf98f92afe393994a233fe7985f21ab26 As String
        ''' <summary>
        ''' This field is an embedded structure. Assigning
        ''' settings.c3a50eac2173059054c210cff327a4f59.x only changes the stored value when settings
        ''' is a variable or field, not a property or function result.
        ''' </summary>
        Public c3a50eac2173059054c210cff327a4f59 As cf9a67b04c89211a32ac90c38d0b983ba
        Public c86a2281ff689435bb3bc8bad7a9feb5a As String
        Public c42791a301cb7a4746a97e6f6d4ce372f As String
        Public ce66f0fa02368f352291ee39d4c70b5c4 As Boolean
        Public c02dba234c8607bc0ce1e6a6d9a2db641 As String

        Public c5e341ed8a0b9c9ba5aaa1d2f4b061948 As Boolean
        Public c0f3ae8d6a62fc5b409b0708aafc98ce0 As Boolean
        Public c32085f5af6394fd097310348617fdfd4 As Int32
        Public cb167a7aca95ed84ff0f7a6e112399324 As Int32
        Public c3eba83f27293ad3bd83ef9331b0ac153 As Boolean
        Public c861765813394b7ddf2e9988aaecee9ec As Boolean
        ''' <summary>
        ''' c8fb94f627ee59a7093352d0ee6e28c11 starts at 0, so a default instance holds
        ''' c578310ea284794a1937a8d95572f325d here. Likewise, ca33e827ae1ce5cc7b5f4da26cc74f5f8
        ''' defaults to caac4eec7ac19523aa1668e64c87b5a9b.
        ''' </summary>
        Public c57afdfd75ab880c40e4f3be778a6a09c As c8fb94f627ee59a7093352d0ee6e28c11
        Public c3536a82eaf6ae82e612fc9a283db4ab9 As String
        Public ShopFooter As String
        Public cad3bbbc05ce69b806696dee73eb6b1ae As Boolean
        Public c8c190173268082a9a83f1bc2d919cc77 As Boolean
        Public PromotionSetting As PromotionKind
        Public ca33e827ae1ce5cc7b5f4da26cc74f5f8 As caf8f051673ea3e8ed4283f82e9fb420f
        Public c63b15aacc45043c2bd397a422940985f As Int32
        Public cc84e07624282e4c29018c344a7c07828 As Int32
        Public ce1dc3a3e1562e0d66ffc487ea1f35e97 As Boolean
        Public PrinterStatusCode As Int32
        Public PrinterReachable As Boolean
        Public PrinterAddress As String

        ''' <summary>
        ''' PrinterPort is an Int32, so nothing here limits it to the 0 to 65535 port range.
        ''' </summary>
        Public PrinterPort As Int32
        Public c7ee35790919f2c935f64722ee3934d46 As Boolean
        Public cfca77fca630e88ed6c33cbf93ec956de As Boolean
        Public c567b740678dc5084ca6e8269574e2274 As Boolean
        ''' <summary>
        ''' LanguageCode.Fa has the value 0, so a default SettingsRecord has LanguageSetting = Fa.
        ''' </summary>
        Public LanguageSetting As LanguageCode
        Public ce43198f7437adb8bbc9940a06b837368 As Int32
        Public c08ed803e137938c138beb8ec75d2580a As Boolean
        Public ce9fd056bfb9da87d7d753b5ac1a551c6 As Boolean
        Public c8a5e9e6a9831994a520c665939ae1d8d As cb9d0678047d725eb7ad3d2e59bf3c5ec
        Public cfb4aba19256397bcb1b5dcf21deab0e0 As Boolean
        Public ca98947c3979e2706d1bceafc0daf9f67 As Boolean
        Public c7606352cfee26f41489935d380b67b29 As Int32
        Public c8eefb6a46f42eb3c5e32cde2835c8182 As Boolean
        Public c910f2c4363982f24d1541fc3784eddd7 As Boolean
        Public cafe5faf5becf051ec371ee325a6e850f As Boolean
        Public HasParaxters As Boolean
        Public VoiceGender As Int32
        ''' <summary>
        ''' TaxRate is a Decimal here, so it keeps fractions that the Int32 TaxRate of
        ''' c1fa99bf791670470bb7914144c240385 cannot hold.
        ''' </summary>
        Public TaxRate As Decimal
        Public c2d5ff49da6050d20c077a5d5df4ef86b As Boolean
        Public c483f33f9067743e3ae8e729ce33a2bb5 As Boolean

        ''' <summary>
        ''' DiscountRate is an Int16, so its range is -32768 to 32767.
        ''' </summary>
        Public DiscountRate As Int16
        Public c340f0eaca11fd798505dcdef31e67faf As Boolean
        Public ca6791e526b6c0f8466e5f1401e56a6ce As Int32
        Public cfcbe43ac6c82abb23e3461f57829b82f As Boolean
        Public c3f903f7f895f4bd7d780f9a0db9b02bc As Boolean
        Public c6ed79b995151e43931b3e596ba487ebf As Boolean
        Public c89ad08a3a037e0ac809a77e844decfd8 As Boolean
        Public ce888cd67fff6b95202088c13ba2a1c74 As Boolean
        Public c0798b069072c9fc95b60e564cabfb618 As Boolean
        Public c12876e00ca3a9a5d812fca860f5f0541 As Int32
        Public c5ff62add6798302ce181084ee7d04340 As Int32
        Public cda8daa1e836185414b73487af64f0db7 As ULong
        Public c9faab8ab30474a0f8a9d556a79724145 As ULong
        ''' <summary>
        ''' These two fields are UInt16, so they hold 0 to 65535 and no negative values.
        ''' </summary>
        Public c9b66285df8b5ad0b31e805a739a5ca9d As UInt16
        Public cb8b2bfedb9fceebf253a29871986cb6b As UInt16
        Public c44f699fc82d4c3bf9e46bc152791b0a5 As Boolean
        Public c213ef9a03864edb525279a3ae356f009 As Boolean
        Public c860b6cfc9405625063c7aa8c1f467945 As Boolean
        Public ced1abd71f21065bd083bbd4141585122 As Boolean
        ''' <summary>
        ''' cf483ebbfd7a2c35e606b66e522a7daf7 starts at 0, so this field defaults to
        ''' cf5416955dd7093985403490f135e4cf6. Likewise, c8a5e9e6a9831994a520c665939ae1d8d defaults
        ''' to ccfc6aae990f042b703ea4fd0ffb14ff0.
        ''' </summary>
        Public cdf733dac95d29074013acf9ea4626856 As cf483ebbfd7a2c35e606b66e522a7daf7
        Public cd89f25878149b2022a86bdd8fba212e5 As Boolean
        Public cc4964893128f1a34b7445666e3f4e430 As Int32
        Public cabdf56431400ef50a4673ad910900072 As String
        Public c9ddcd4e4d620bcf0210e479a06810949 As String
        Public c983ff01326c49272a481a10a5e8a6445 As String
        Public FontName As String
        Public HintFontName As String
        Public c58b60de9af1b5bf5f76d7052e37cc226 As String
        Public c0ac9ef69bd55cd82b2f42030d69b2709 As String
        Public c5685a058f5e89c33835cd31c6fac02fc As String
        Public c660b336ca0dff646fc09f6eee2b78f26 As String
    End Structure
#End Region
#Region "AF"
    ''' <summary>
    ''' Holds an id plus three strings, all Nothing in a default instance.
    ''' </summary>
    Public Structure FooterPhrase
        Public RecordId As Int32
        Public DisplayName As String
        Public PhraseText As String
        Public PhraseSource As String
    End Structure
#End Region
#Region "AH"
    ''' <summary>
    ''' ItemCount is a Decimal, so fractional counts fit. Multiplying the ULong UnitPrice by it
    ''' gives a Decimal, for example 2500 times 1.5 equals 3750.
    ''' </summary>
    Public Structure BasketLine
        Public GoodId As Int32
        Public GroupCode As Int32
        Public DisplayName As String
        Public UnitPrice As ULong
        Public ItemTaxRate As Decimal
        Public ItemCount As Decimal
        ''' <summary>
        ''' DifferenceList is an array here but a List in the first structure. Moving it across
        ''' needs ToArray, which copies each GoodOption element, so later edits to either side do
        ''' not reach the other.
        ''' </summary>
        Public DifferenceList As GoodOption()
        Public c02f1dd2dcfb513f6218a455c0516871d As ccbd7276f684e91c25a0c892dfbb90efc()
        ''' <summary>
        ''' OptionList holds the same element type as DifferenceList but in a List, so in-place
        ''' field edits work only on the array, not on this list.
        ''' </summary>
        Public OptionList As List(Of GoodOption)
        Public WaitMinutes As Int32
        Public c1c4d712ea82fbc96e434691ce3a76062 As Guid
        Public OrderedItems As List(Of String)
        Public c896eaba36ba7a1d9813324c92ec72246 As List(Of Int32)
        Public cce0ff9eaac8771103ea4d03eb5b290b7 As Boolean
        Public UnitKind As Integer
        Public CanvasTag As String
        Public c555df307c8c47fcd8269c7b8a0068384 As Boolean
        Public NotEligible As Boolean
        Public cba48f0e007f8a47f7033334aa34c5bf2 As Int32
        Public PackingAmount As Decimal
        ''' <summary>
        ''' Each element carries its own c226efae22abe2ce9679b41fac1adfcc2 array. Because both
        ''' levels are arrays,
        ''' line.ca34028756610eedb7f2a9c7f81c6813f(i).c803ea3f814ea543fc6474ffc4a433ed5(j).UnitPrice
        ''' can be assigned in place.
        ''' </summary>
        Public ca34028756610eedb7f2a9c7f81c6813f As ce2ade1885f0b2cd532843b278506a7cd()
        Public LineTitle As String
        Public DiscountRate As Int16
        Public c137879eb6edf61ba7c9d5b473d56dfff As Int32
        Public c80666a26678a90119cf0cf74695bca05 As Boolean
        Public ce1dc3a3e1562e0d66ffc487ea1f35e97 As Boolean
        Public IsActive As Boolean
        ''' <summary>
        ''' As in the first structure, this enum field holds 0 by default, which matches no named
        ''' member of c4a9689747aa5222218d75f8037eeec08.
        ''' </summary>
        Public cb711688be4532dce1d85d003c83a4a26 As c4a9689747aa5222218d75f8037eeec08
    End Structure
#End Region
#Region "AI"
    ''' <summary>
    ''' Holds an id and name pair, stored as a List in the first structure and as an array in
    ''' BasketLine.
    ''' </summary>
    Public Structure ccbd7276f684e91c25a0c892dfbb90efc
        Public RecordId As Int32
        Public DisplayName As String
    End Structure
#End Region
#Region "AJ"
    Public Structure cd81dd24d1df00da0630a76c39d16947b
        Public RecordId As Int32
        Public DisplayName As String
        Public c2539659a21d4b3115061f900d4c632e9 As Int32
        Public cd8d0bd79337a4a5129b07d7e189d6cc6 As Int32
        Public c2fd2bfd431becb0c2d93eba392140911 As Int32
    End Structure
#End Region
#Region "AL"
    ''' <summary>
    ''' Holds a nested array of id, name and ULong price records, plus two Int32 counters and a
    ''' flag.
    ''' </summary>
    Public Structure ce2ade1885f0b2cd532843b278506a7cd
        Public RecordId As Int32
        Public DisplayName As String
        Public cffe29eb4a77101f774c723f088da34ab As Boolean
        Public c5deed905157428261474bf366128631f As Int32
        Public c69f02b8e941b15736a5b6ee6377bc81b As Int32
        Public c803ea3f814ea543fc6474ffc4a433ed5 As c226efae22abe2ce9679b41fac1adfcc2()
    End Structure
#End Region
#Region "AM"
    ''' <summary>
    ''' Holds an id, a display name, a PackLabel string and an active flag.
    ''' </summary>
    Public Structure ce829395ea1a53fd4a864f975d876855a
        Public RecordId As Int32
        Public DisplayName As String
        Public PackLabel As String
        Public IsActive As Boolean
    End Structure
#End Region
#Region "AN"
    ''' <summary>
    ''' ca78b135229b03c014a89f09d6f42ac7c embeds a DateRecord by value, so copying this record
    ''' duplicates the date fields. The receiptLines and orderKinds arrays stay shared between
    ''' copies.
    ''' </summary>
    Public Structure cec22fc3ff6c8fb275744da754193271b

        Public cc6a264a98dcf57dc5ae7b8ebab193c30 As Int32
        Public c405ded0d17e7fff2f474528a8e0b634d As Int32
        Public c93a8849ccd58d495eb52dc1872439b8b As Int32
        Public ca78b135229b03c014a89f09d6f42ac7c As DateRecord
        Public receiptLines As BasketLine()
        Public orderType As Int32
        Public orderKinds As OrderKindFlags()
        Public serviceType As Int32
        Public c791cdca6f92f18bad1ef567d1fe4d4a6 As Int32
        Public orderText As String
        Public isMultiPortion As Boolean
        Public c3a0f61099ab732d4babc4309d272f492 As Int32
        Public isReception As Boolean
    End Structure
#End Region
#Region "AO"
    ''' <summary>
    ''' Pairs an Int32 and a ULong with a String and another Int32. A default instance has a Nothing
    ''' string.
    ''' </summary>
    Public Structure OrderKindFlags
        Public c5fe0bd688de2c5a8d696c1abcea41825 As Int32
        Public cd2de59479893f05291c0439725af9318 As ULong
        Public c530a37b0544eee8a6d3bff75f36ebfa5 As String
        Public cc84e07624282e4c29018c344a7c07828 As Int32
    End Structure
#End Region
#Region "AP"
    ''' <summary>
    ''' Embedded in SettingsRecord as c3a50eac2173059054c210cff327a4f59. Its enum field defaults to
    ''' cc53ba1d252bb08be7e52e70efb505624 because that member is 0.
    ''' </summary>
    Public Structure cf9a67b04c89211a32ac90c38d0b983ba
        Public ca88d66fd7f8605f8c8f5b35881e5ca56 As UInt16
        Public c4fe73de17f4661fcbeaf56f9402eb9cc As ULong
        Public c43b5e6a939b198ef9c043243fbec7d94 As String
        Public c277aa1767e2d3ad683b3bef3fe921655 As String
        Public ce23aac48800f7ad43d9992c155813838 As String
        Public c391fdaa66c60a8e43683be1aa5829025 As String
        Public c1c388148867916d4efd664c6d955e6b2 As cf18cbea887ef770aa08c3a56d74270d3
    End Structure
#End Region
#End Region
#Region "Enumerations"
    ''' <summary>
    ''' Converting an Integer to an enum with CType does not check that the value is named. Any
    ''' value other than 1 or 2, including the default 0, passes silently, and Enum.IsDefined is the
    ''' way to test it.
    ''' </summary>
    Public Enum c4a9689747aa5222218d75f8037eeec08
        cff41a72975d3e7b946c98e9c2cad4bcd = 1
        ca21060ab49f3e4f860264895f944d07b = 2
    End Enum
#Region "T"
    ''' <summary>
    ''' The values run 0 to 2 with no gaps, so a default field of this type is
    ''' ccbfaae440e3e5f19b50e13e7960d4601.
    ''' </summary>
    Public Enum c69094cf5ffa286acbb823557d73305a6
        ccbfaae440e3e5f19b50e13e7960d4601 = 0
        cacaad8c7806e567dccb8ef6f771b5e0d = 1
        c90a369ef10a9a71384201510f55d85bc = 2
    End Enum
#End Region
#Region "U"
    Public Enum c73a09953500be80f3eabcc0af0f56eb9
        c4bb80d78bd0819e1d615ffa083b413eb = 0
        cbc20049f4d936315b5209b7f0c7bf32d = 1
        c38c7974bee6b4c093a784a309462020f = 2
        c7ea7a2fcf5042852da431c47d0a51649 = 3
        c1918472033637afc21cbfca12bfad86a = 4
        c953424712a90b229e0dc56c36e19e21e = 5
    End Enum
#End Region
#Region "V"
    ''' <summary>
    ''' Starts at 1, so a default field of this type holds 0, which none of the four members names.
    ''' </summary>
    Public Enum c8db4be2c6130c30e57e867e76510d224
        cc7fe45483864bed0a643bcc2e842f642 = 1
        cf82999e00528910afc655471a8879228 = 2
        cdb427a2155b0b57a46d80982da2ee293 = 3
        c7a5c6d077698f1b7f509d5d2ef596714 = 4
    End Enum
#End Region
#Region "W"
    Public Enum c8fb94f627ee59a7093352d0ee6e28c11
        c578310ea284794a1937a8d95572f325d = 0
        c042d174df5baa3a0be3232f0ff0f800b = 1
        ce985e5ed8ffaf900c87df9e50895a0c0 = 2
    End Enum
#End Region
#Region "X"
    Public Enum ca4f20d7f45a9b8d1248f2509fed030db
        c651b8ccdf21e530814943288895a203d = 0
        cd73adb85f8a6b174c7893dc3ce6c623c = 1
        cf0f10b8724500315f4d9f01fa0482255 = 2
        ceb3bc0b0a7ec512968afa57c5895c703 = 3
        c0cdceb148180403a4e017bbdb8a02873 = 4
        c1422446b6b6f9924c977ee451c14c202 = 5
    End Enum
#End Region
#Region "Y"
    ''' <summary>
    ''' Ten consecutive values from 0 to 9. Range-checking an integer before converting it needs
    ''' only 0 &lt;= n &lt;= 9.
    ''' </summary>
    Public Enum caf8f051673ea3e8ed4283f82e9fb420f
        caac4eec7ac19523aa1668e64c87b5a9b = 0
        c86c19ff6d2768a0a10d8c4e43dda2649 = 1
        c812b86d9362c635e80d25ed92219b75d = 2
        c4ee5469a6083590617c1037dcae90055 = 3
        c3971a2d82bf58fb23a57f217ffc1cd28 = 4
        cc1846ff553062b3570cb12e0496630b6 = 5
        c27e4611b90dd83206ba48035857baa26 = 6
        ce1afb51e1e99d381c71ee28513c76a53 = 7
        c9543ecaa702bc98cf5748a76bd5644b6 = 8
        c1af4dd4258de140e7a42c50c573345ee = 9
    End Enum
#End Region
#Region "Z"
    ''' <summary>
    ''' The member name ItemCount also appears as a field name in other records. It is reached only
    ''' as cb342775735050a0de88b52b0c5607a9c.ItemCount, with the value 1.
    ''' </summary>
    Public Enum cb342775735050a0de88b52b0c5607a9c
        ItemCount = 1
        c30ef117cf879c4652e388be7fefb5cec = 2
    End Enum
#End Region
#Region "AA"
    Public Enum LanguageCode
        Fa = 0
        En = 1
        Ar = 2
    End Enum
#End Region
#Region "AB"
    ''' <summary>
    ''' ccfc6aae990f042b703ea4fd0ffb14ff0 is 0 here but 2 in cf483ebbfd7a2c35e606b66e522a7daf7.
    ''' Comparing the two through their Integer values gives a wrong match.
    ''' </summary>
    Public Enum cb9d0678047d725eb7ad3d2e59bf3c5ec
        ccfc6aae990f042b703ea4fd0ffb14ff0 = 0
        c4d8bc13888bc725f469b59b25a3dfc25 = 1
    End Enum
#End Region
#Region "AD"
    ''' <summary>
    ''' Starts at 1, so a default value of 0 names neither member.
    ''' </summary>
    Public Enum cc453c9d3d3e08778cac1b2130ff3a711
        c2235d504f848bd481227ca93d4800be7 = 1
        c9b2a232d2ab7664a925a0ed2712c15d6 = 2
    End Enum
#End Region
#Region "AF"
    ''' <summary>
    ''' Also starts at 1, so 0 is not a named value.
    ''' </summary>
    Public Enum ce73810bda15696729547dcd066383b48
        c86f87790dd43cac08a6094494239dc4f = 1
        c75d9baee89c395e58c299159d0079f05 = 2
    End Enum
#End Region
#Region "AG"
    ''' <summary>
    ''' The values run 0 to 3 with no gaps, and the default is cc53ba1d252bb08be7e52e70efb505624.
    ''' </summary>
    Public Enum cf18cbea887ef770aa08c3a56d74270d3
        cc53ba1d252bb08be7e52e70efb505624 = 0
        cdd97952a2fd9a8464729deb52b1e068c = 1
        c068f59a39c8d660932613f253efbd3c1 = 2
        c4f60c41a46a9abdb8633c1eb4c75a6c7 = 3
    End Enum
#End Region
#Region "AH"
    ''' <summary>
    ''' Shares two member names with other declarations: cf5416955dd7093985403490f135e4cf6 is also a
    ''' Boolean field of SettingSwitchSet, and ccfc6aae990f042b703ea4fd0ffb14ff0 has a different
    ''' value in cb9d0678047d725eb7ad3d2e59bf3c5ec.
    ''' </summary>
    Public Enum cf483ebbfd7a2c35e606b66e522a7daf7
        cf5416955dd7093985403490f135e4cf6 = 0
        ccb97ccfae7dc1d67aee214ee5ba37783 = 1
        ccfc6aae990f042b703ea4fd0ffb14ff0 = 2
    End Enum
#End Region
#End Region
End Module
End Namespace
