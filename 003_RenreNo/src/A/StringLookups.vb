Namespace RenreNo
    Public Module StringLookups
        ''' <summary>
        ''' The start's hidden-string lookup (also called Lan, EncodedStrings.GetString and
        ''' PubLib.LanguageManager.Caption in other files): A.StringTable.GetString by its index.
        ''' </summary>
        Public Function rm(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function

        ' The same lookup under the names the screens call it by.
        Public Function GetStr(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function

        Public Function getST(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function

        Public Function getresstr(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function

        Public Function GetTxt(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function

        ''' <summary>A named text of the program's resources (My.Resources, whose name is hidden too).</summary>
        Public Function GetTextByKey(ByVal key As String) As String
            Return My.Resources.ResourceManager.GetString(key, My.Resources.Culture)
        End Function
    End Module
End Namespace

Namespace A
    ' The program's hidden strings are read in one place, StringTable.GetString (by the byte offset
    ' of the text in the table). The modules and screens call it under these other names too.
    Partial Friend Class StringTable
        Friend Shared Function GetText(ByVal index As Integer) As String
            Return GetString(index)
        End Function
    End Class

    Public Module c1b57895ba0b67ae8de8e16d02e8326c4
        Public Function c92358b3935084c3742e8af0accbe79fb(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module LocalizedText
        Public Function GetText(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function

        Public Function GetString(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module StringPool
        Public Function GetString(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module StringResource
        Public Function GetText(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module StringStore
        Public Function [Get](ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module gLanguage
        Public Function TextByid(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module Texts
        Public Function GTL(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function

        Public Function Read(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function

        Public Function Decode(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function

        Public Function [Get](ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module TextResources
        Public Function GetText(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module TextStore
        Public Function GetText(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    Public Module Protection
        Public Function Tamper(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module

    ''' <summary>The named messages of the settings screen, read from the program's resources by name.</summary>
    Public Module AllStrings
        Private Function Text(ByVal name As String) As String
            Return My.Resources.ResourceManager.GetString(name, My.Resources.Culture)
        End Function

        Public Function Attention() As String
            Return Text("Attention")
        End Function
        Public Function AwardCantNull() As String
            Return Text("AwardCantNull")
        End Function
        Public Function Done() As String
            Return Text("Done")
        End Function
        Public Function GiftNameMustEnter() As String
            Return Text("GiftNameMustEnter")
        End Function
        Public Function GiftPlanNameMustEnter() As String
            Return Text("GiftPlanNameMustEnter")
        End Function
        Public Function Kiosk_NameCantNull() As String
            Return Text("Kiosk_NameCantNull")
        End Function
        Public Function MessageCantNull() As String
            Return Text("MessageCantNull")
        End Function
        Public Function PlateCantNull() As String
            Return Text("PlateCantNull")
        End Function
        Public Function PrintSettingSaveSusseccfully() As String
            Return Text("PrintSettingSaveSusseccfully")
        End Function
        Public Function Printer_LocationStationMustEnter() As String
            Return Text("Printer_LocationStationMustEnter")
        End Function
        Public Function Printer_NameCantNull() As String
            Return Text("Printer_NameCantNull")
        End Function
        Public Function Printer_PathCantNull() As String
            Return Text("Printer_PathCantNull")
        End Function
        Public Function RestaurantNameMustEnter_A() As String
            Return Text("RestaurantNameMustEnter_A")
        End Function
        Public Function RestaurantTypeMustEnter() As String
            Return Text("RestaurantTypeMustEnter")
        End Function
        Public Function SaveSettingUnSusseccfully() As String
            Return Text("SaveSettingUnSusseccfully")
        End Function
        Public Function SaveSusseccfully() As String
            Return Text("SaveSusseccfully")
        End Function
        Public Function SaveUnSusseccfully() As String
            Return Text("SaveUnSusseccfully")
        End Function
        Public Function Save_Susseccfully() As String
            Return Text("Save_Susseccfully")
        End Function
        Public Function SettingNotSaved() As String
            Return Text("SettingNotSaved")
        End Function
        Public Function StartOrderNumberNotSaved() As String
            Return Text("StartOrderNumberNotSaved")
        End Function
        Public Function TableCantNull() As String
            Return Text("TableCantNull")
        End Function
        Public Function Tablet_InstanceCantNull() As String
            Return Text("Tablet_InstanceCantNull")
        End Function
        Public Function Tablet_NameCantNull() As String
            Return Text("Tablet_NameCantNull")
        End Function
        Public Function TaxCantZero() As String
            Return Text("TaxCantZero")
        End Function
        Public Function User_AccessCantNull() As String
            Return Text("User_AccessCantNull")
        End Function
        Public Function User_NameCantNull() As String
            Return Text("User_NameCantNull")
        End Function
    End Module

    ' The program's language table (Mod_Language's Str_Language_Txt, by the number of the text) under
    ' the names the modules read it by.
    Public Module c2e7db8cac82932e361f38cfa86975096
        Public Function c18a3c294013f10c3dd1e98ed1991f6a4(ByVal index As Integer) As String
            Return Str_Language_Txt(index)
        End Function
    End Module
End Namespace

Namespace My
    Public Module MyDictionary
        Public Function Trans(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
    End Module
End Namespace
