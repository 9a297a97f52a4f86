Imports PCDLRN.ENUM_FIELD_TYPES

Public Class TransferTests

    ''' <summary>
    ''' The transfer runs with the chosen keep setting and without closing the application
    ''' afterwards, so the window stays open for the checks, and the transfer button must be enabled
    ''' again when it returns.
    ''' </summary>
    Private Sub Uebertragen(ByVal Beibehalten As Boolean)
        AppSetting.BestehendeToleranzenBeibechalten = Beibehalten
        AppSetting.AnwendungNachUebertragenSchließen = False
        Aufruf(Haupt, "ToleranzenErsetzen")
        Assert.True(Haupt.butUebertragen.Enabled)
    End Sub

    <Fact>
    Public Sub TransferFillsEachCommandKindAndKeepsExistingTolerances()
        TeileprogrammOeffnen(0)
        TabelleZeigen("0/10|0.1/-0.1", "10/30|0.2/-0.2", "30/60|0.3/-0.3")
        Uebertragen(True)

        ' Filled from the row of the nominal, the minus written negated (setting 0).
        Assert.Equal({"0.2", "0.2"}, {Feldtext("SET1", F_PLUS_TOL), Feldtext("SET1", F_MINUS_TOL)})
        Assert.Equal({"0.1", "0.1"}, {Feldtext("SIZE1", UPPER_TOLERANCE), Feldtext("SIZE1", LOWER_TOLERANCE)})
        Assert.Equal({"0.3", "0.3"}, {Feldtext("ANGLE1", UPPER_TOLERANCE), Feldtext("ANGLE1", LOWER_TOLERANCE)})
        Assert.Equal({"0.2", "0.2"}, {Feldtext("ASME1", UPPER_TOLERANCE), Feldtext("ASME1", LOWER_TOLERANCE)})
        Assert.Equal({"0.3", "0.1"}, {Feldtext("LOC1_X", F_PLUS_TOL), Feldtext("LOC1_D", F_MINUS_TOL)})
        Assert.Equal("0.2", Feldtext("POS1_DF", F_PLUS_TOL))
        Assert.Equal({"0.1", "0.2"}, {Feldtext("KEYIN1", F_PLUS_TOL), Feldtext("DIST1", F_MINUS_TOL)})
        Assert.Equal({"0.1", "0.2"}, {Feldtext("FCF1", F_PLUS_TOL, 1), Feldtext("FCF1", AXIS_MINUS_TOL, 9)})
        ' Kept: toleranced commands, and the size with tolerance code H7.
        Assert.Equal({"0.05", "0.1", "0.2", "0.1"}, {Feldtext("SIZE2", UPPER_TOLERANCE), Feldtext("LOC1_Y", F_PLUS_TOL), Feldtext("DIST2", F_PLUS_TOL), Feldtext("FCF1", F_PLUS_TOL, 2)})
        Assert.Equal("0", Feldtext("SIZE3", UPPER_TOLERANCE))
        ' A location or curve size without lower modifiers takes the letter M.
        For Each Art As Engine.PCDMIS.ENUM_SIZE_TYPE In {Engine.PCDMIS.ENUM_SIZE_TYPE.SIZE_TYPE_LOCATION, Engine.PCDMIS.ENUM_SIZE_TYPE.SIZE_TYPE_DEFINED}
            ' The size is read once with each type, location and defined, with -1 as the last
            ' argument, and both cases expect the axis letter M.
            Assert.Equal("M", Aufruf(Haupt, "GetDataFrom_ISO_SIZE_COMMAND", PCD.Part.Commands.Item("SIZE1"), CInt(Art), -1).AxisLetter)
        Next
    End Sub

    <Fact>
    Public Sub TransferWithoutKeepingFillsAllAndWritesTheMinusAsStored()
        ' With the setting -1 the minus is written as stored, so lower tolerances come out
        ' negative, such as -0.3.
        TeileprogrammOeffnen(-1)
        ' The last row ends at 50 here rather than 60, so DIST2 finds no row.
        TabelleZeigen("0/10|0.1/-0.1", "10/30|0.2/-0.2", "30/50|0.3/-0.3")
        Uebertragen(False)

        ' Without keeping, SIZE2's former upper tolerance of 0.05 is overwritten from the table.
        Assert.Equal({"0.3", "-0.3"}, {Feldtext("SIZE2", UPPER_TOLERANCE), Feldtext("SIZE2", LOWER_TOLERANCE)})
        Assert.Equal({"0.2", "-0.2"}, {Feldtext("LOC1_Y", F_PLUS_TOL), Feldtext("LOC1_Y", F_MINUS_TOL)})
        Assert.Equal({"0.2", "-0.2"}, {Feldtext("SIZE3", UPPER_TOLERANCE), Feldtext("SIZE3", LOWER_TOLERANCE)})
        ' No row covers 60.
        Assert.Equal({"0", "0"}, {Feldtext("DIST2", F_PLUS_TOL), Feldtext("DIST2", F_MINUS_TOL)})
    End Sub

    <Fact>
    Public Sub FcfParameterLesenCountsFeaturesAxesAndDatums()
        TeileprogrammOeffnen()
        ' TeileprogrammOeffnen sets only App and Part, so Cmds is set here before
        ' FCFParameterLesen runs.
        PCD.Cmds = PCD.Part.Commands
        Dim Fcf As frmHaupt.FCFStructur = Aufruf(Haupt, "FCFParameterLesen", PCD.Cmds.Item("FCF1"))
        Assert.Equal(2, Fcf.AnzahlDerAusgegebenenElemente)
        ' Six axes in all fits two features with three main axes each.
        Assert.Equal(6, Fcf.AnzahlDerAusgegebenenAchsen.Zusammen)
        Assert.Equal(3, Fcf.AnzahlDerAusgegebenenAchsen.Element.HauptAchsen)
        Assert.Equal(2, Fcf.AnzahlDerGesetztenBezuege)
    End Sub

End Class
