' Builds the form's fixed lookup lists as in-memory DataTables. Each one has a text column named
' Language and an Int32 column named Value. Every function creates a fresh table on each call,
' adds its rows in a set order and returns the table typed as Object. A caller must cast the
' result to DataTable before reading its rows or columns. The functions share no state, so they
' can be called in any order.
Partial Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds six rows with Value 0 through 5 in row order, so in this table a row's index equals its
    ''' Value.
    ''' </summary>
    Private Function LanguageTable() As Object
        Dim LanguageDataTable As New DataTable

        ' Language is added without a type, so it becomes a String column. Value is typed Int32,
        ' so comparisons and binding on it work with integers rather than text.
        LanguageDataTable.Columns.Add("Language")
        LanguageDataTable.Columns.Add("Value", Type.GetType("System.Int32"))

        Dim LanRow As DataRow
        ' NewRow gives a detached row that has this table's columns. The row only joins the table
        ' after Rows.Add, and the same variable is reused for each following row.
        LanRow = LanguageDataTable.NewRow
        LanRow("Language") = "יידיש"
        LanRow("Value") = 0
        LanguageDataTable.Rows.Add(LanRow)

        LanRow = LanguageDataTable.NewRow
        LanRow("Language") = "Deutsch"
        LanRow("Value") = 1
        LanguageDataTable.Rows.Add(LanRow)

        LanRow = LanguageDataTable.NewRow
        LanRow("Language") = "Polski"
        LanRow("Value") = 2
        LanguageDataTable.Rows.Add(LanRow)

        LanRow = LanguageDataTable.NewRow
        LanRow("Language") = "English"
        LanRow("Value") = 3
        LanguageDataTable.Rows.Add(LanRow)

        LanRow = LanguageDataTable.NewRow
        LanRow("Language") = "Nederlands"
        LanRow("Value") = 4
        LanguageDataTable.Rows.Add(LanRow)

        LanRow = LanguageDataTable.NewRow
        LanRow("Language") = "Français"
        LanRow("Value") = 5
        LanguageDataTable.Rows.Add(LanRow)

        Return LanguageDataTable
    End Function

    ''' <summary>
    ''' Adds four rows with Value 0 to 3. The rows with Value 1 and Value 3 carry identical text, so
    ''' a lookup by text cannot tell them apart; only Value can.
    ''' </summary>
    Private Function PeriodTable() As Object
        Dim PeriodDataTable As New DataTable
        PeriodDataTable.Columns.Add("Language")
        PeriodDataTable.Columns.Add("Value", Type.GetType("System.Int32"))

        Dim PeriodRow As DataRow
        PeriodRow = PeriodDataTable.NewRow
        PeriodRow("Language") = "פעם בחוברת"
        PeriodRow("Value") = 0
        PeriodDataTable.Rows.Add(PeriodRow)

        PeriodRow = PeriodDataTable.NewRow
        PeriodRow("Language") = "מלוא החוברת"
        PeriodRow("Value") = 1
        PeriodDataTable.Rows.Add(PeriodRow)

        PeriodRow = PeriodDataTable.NewRow
        PeriodRow("Language") = "חצי שנה"
        PeriodRow("Value") = 2
        PeriodDataTable.Rows.Add(PeriodRow)

        PeriodRow = PeriodDataTable.NewRow
        PeriodRow("Language") = "מלוא החוברת"
        PeriodRow("Value") = 3
        PeriodDataTable.Rows.Add(PeriodRow)

        ' NewRow only creates a detached row, and this one is never passed to Rows.Add. The
        ' returned table therefore still holds four rows.
        PeriodRow = PeriodDataTable.NewRow

        Return PeriodDataTable
    End Function

    ''' <summary>
    ''' Adds ten rows with Value 0 through 9. The text of Value 0 appears again at Value 9, so any
    ''' selection or stored choice must go by Value rather than by the displayed text.
    ''' </summary>
    Private Function PayMethodTable() As Object
        Dim PayMethodDataTable As New DataTable
        PayMethodDataTable.Columns.Add("Language")
        PayMethodDataTable.Columns.Add("Value", Type.GetType("System.Int32"))

        Dim PayMethodRow As DataRow
        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "נח"
        PayMethodRow("Value") = 0
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "נח אונליין"
        PayMethodRow("Value") = 1
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "כ.אשראי בית"
        PayMethodRow("Value") = 2
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "לא מנוי"
        PayMethodRow("Value") = 3
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "שונות"
        PayMethodRow("Value") = 4
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "חל הורה נח"
        PayMethodRow("Value") = 5
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "העברה לחול נח"
        PayMethodRow("Value") = 6
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "משלוח באמצעות ד.פלוני"
        PayMethodRow("Value") = 7
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "חיובים ישראל נח"
        PayMethodRow("Value") = 8
        PayMethodDataTable.Rows.Add(PayMethodRow)

        PayMethodRow = PayMethodDataTable.NewRow
        PayMethodRow("Language") = "נח"
        PayMethodRow("Value") = 9
        PayMethodDataTable.Rows.Add(PayMethodRow)

        Return PayMethodDataTable
    End Function

    ''' <summary>
    ''' Adds five rows with Value 0 to 4. The rows with Value 3 and Value 4 share the same text, so
    ''' only Value separates them.
    ''' </summary>
    Private Function LabelTypeTable() As Object
        Dim LabelTypeDataTable As New DataTable
        LabelTypeDataTable.Columns.Add("Language")
        LabelTypeDataTable.Columns.Add("Value", Type.GetType("System.Int32"))

        Dim LabelTypeRow As DataRow
        LabelTypeRow = LabelTypeDataTable.NewRow
        LabelTypeRow("Language") = "סוג1"
        LabelTypeRow("Value") = 0
        LabelTypeDataTable.Rows.Add(LabelTypeRow)

        LabelTypeRow = LabelTypeDataTable.NewRow
        LabelTypeRow("Language") = "סוג2"
        LabelTypeRow("Value") = 1
        LabelTypeDataTable.Rows.Add(LabelTypeRow)

        LabelTypeRow = LabelTypeDataTable.NewRow
        LabelTypeRow("Language") = "מזרח"
        LabelTypeRow("Value") = 2
        LabelTypeDataTable.Rows.Add(LabelTypeRow)

        LabelTypeRow = LabelTypeDataTable.NewRow
        LabelTypeRow("Language") = "מערב"
        LabelTypeRow("Value") = 3
        LabelTypeDataTable.Rows.Add(LabelTypeRow)

        LabelTypeRow = LabelTypeDataTable.NewRow
        LabelTypeRow("Language") = "מערב"
        LabelTypeRow("Value") = 4
        LabelTypeDataTable.Rows.Add(LabelTypeRow)

        Return LabelTypeDataTable
    End Function

    ''' <summary>
    ''' The Values here are not contiguous: the four rows carry 0, 3, 4 and 5, so Value does not
    ''' match row position. For example, the second row (index 1) holds Value 3, and a search for
    ''' Value 1 or 2 finds no row.
    ''' </summary>
    Private Function LabelExtensionTable() As Object
        Dim LabelExtensionDataTable As New DataTable
        LabelExtensionDataTable.Columns.Add("Language")
        LabelExtensionDataTable.Columns.Add("Value", Type.GetType("System.Int32"))

        Dim LabelExtensionRow As DataRow
        LabelExtensionRow = LabelExtensionDataTable.NewRow
        LabelExtensionRow("Language") = "לא להדפיס"
        LabelExtensionRow("Value") = 0
        LabelExtensionDataTable.Rows.Add(LabelExtensionRow)

        LabelExtensionRow = LabelExtensionDataTable.NewRow
        LabelExtensionRow("Language") = "להדפיס בסוף המיקוד"
        LabelExtensionRow("Value") = 3
        LabelExtensionDataTable.Rows.Add(LabelExtensionRow)

        LabelExtensionRow = LabelExtensionDataTable.NewRow
        LabelExtensionRow("Language") = "להדפיס בסוף העיר"
        LabelExtensionRow("Value") = 4
        LabelExtensionDataTable.Rows.Add(LabelExtensionRow)

        LabelExtensionRow = LabelExtensionDataTable.NewRow
        LabelExtensionRow("Language") = "להדפיס בסוף המדינה"
        LabelExtensionRow("Value") = 5
        LabelExtensionDataTable.Rows.Add(LabelExtensionRow)

        Return LabelExtensionDataTable
    End Function

End Class
