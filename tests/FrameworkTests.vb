Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.TexteTypes
Imports Xunit

Public Class FrameworkTests

    <Fact>
    Public Sub NullIntWritesNullUntilSet()
        ' Before Value is set, the field is not numeric and writes the literal NULL to the
        ' database and a non-breaking space to HTML; once set to 12 it writes "12" and reads back
        ' as 12.
        Dim n As New NullIntClass
        Assert.False(n.IsNumeric)
        Assert.Equal("NULL", n.ToDb)
        Assert.Equal("&nbsp;", n.ToHtml)
        n.Value = 12
        Assert.Equal("12", n.ToDb)
        Assert.Equal(12, n.ToInt)
    End Sub

    <Fact>
    Public Sub TelephoneKeepsDigitsAndFormatsTenOfThem()
        ' Only the digits of "+33 6 12" are kept, giving "33612", but ToString stays empty for
        ' these five digits; the ten digits of "06 12 34 56 78" come out in pairs joined by the
        ' "." given here, and ToDb quotes the bare digits.
        Dim t As New TelephoneClass("+33 6 12", ".")
        Assert.Equal("33612", t.Numero)
        Assert.Equal(String.Empty, t.ToString)
        t.FromString = "06 12 34 56 78"
        Assert.Equal("06.12.34.56.78", t.ToString)
        Assert.True(t.IsPortable)
        Assert.Equal("'0612345678'", t.ToDb)
    End Sub

    <Fact>
    Public Sub TownLineReadsASlashAsSur()
        Dim a As New AdresseClass
        ' The slash in the town line is written as SUR, and the whole line is upper-cased.
        a.CP = "47300 Villeneuve/Lot"
        Assert.Equal("47300 VILLENEUVE SUR LOT", a.CP)
    End Sub

    <Fact>
    Public Sub DateOrTimeShowsAnAfternoonHour()
        Dim d As New NullDateClass
        d.Value = New DateTime(2026, 7, 14, 14, 30, 0)
        ' Turning "." and "-" into "/" makes the check hold whichever of these separators the
        ' current culture puts in the date.
        Assert.Equal("14/07/2026 14:30", d.ToDateOrTime.Replace(".", "/").Replace("-", "/"))
    End Sub

    <Fact>
    Public Sub MailLinkWithoutImageIsClosed()
        Dim m As New EMailClass("club@example.org")
        ' With an empty image argument, the link's text is the address itself and the anchor is
        ' closed.
        Assert.Equal("<a href=""mailto:club@example.org"" class=""lien"">club@example.org</a>", m.ToGraphicHtml("lien", ""))
    End Sub

    <Fact>
    Public Sub ListKeysFollowAnInsertOrARemoval()
        Dim ps As New NORLAREL.Framework.Data.ProvidersCollection
        ' The enum indexer must find each provider by its key, not by its position: after
        ' RemoveAt(0) dBase is still found, after Insert(0, ...) shifts every item SqlServer is
        ' still found, and after Remove the lookups still hold.
        ps.RemoveAt(0)
        Assert.Equal("DBASE", ps(NORLAREL.Framework.Data.ProvidersEnum.dBase).Texte)
        ps.Insert(0, New NORLAREL.Framework.Data.ProviderClass(NORLAREL.Framework.Data.ProvidersEnum.Access, "ACCESS"))
        Assert.Equal("SQL SERVER", ps(NORLAREL.Framework.Data.ProvidersEnum.SqlServer).Texte)
        ps.Remove(ps(NORLAREL.Framework.Data.ProvidersEnum.Access))
        Assert.Equal("DBASE", ps(NORLAREL.Framework.Data.ProvidersEnum.dBase).Texte)
    End Sub

End Class
