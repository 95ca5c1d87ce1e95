Imports OBTERELCommon

''' <summary>
''' Exercises the duplicate-field check and ProfileData's registry round trip against a registry
''' reset to a first-run state.
''' </summary>
Public Class ProfileDataTests

    <Fact>
    Public Sub DupFieldCk_ListsEachRepeatedFieldOnce()
        Assert.Equal("", CheckFields.DupFieldCk({"Text1", "Text2", "Date1", "Text3", "Number1", "Text4", "Number2", "Text5"}))
        ' Expects no message here, so the repeat in the first two entries and the two blanks are
        ' not reported.
        Assert.Equal("", CheckFields.DupFieldCk({"Text1", "Text1", "", "", "Number1", "Text4", "Number2", "Text5"}))
        Dim sResult = CheckFields.DupFieldCk({"", "Text1", "Date1", "Text1", "Number1", "Text1", "Number1", "Text5"})
        ' Messages are joined with vbCr, in order of the first repeat, and each field appears once
        ' even though "Text1" occurs three times.
        Assert.Equal({"-- The field ""Text1"" is used more than once", "-- The field ""Number1"" is used more than once"}, sResult.Split(vbCr))
    End Sub

    <Fact>
    Public Sub Profiles_SaveRetrieveSaveAsDefaultAndDelete()
        ResetRegistry()
        ' Creates the current keys, so ProfileData loads the default profile.
        CheckForPastProfs()
        Dim oProfile As New ProfileData()
        oProfile.txtSaveLoc = "/tmp/charts/"
        oProfile.cbIPTField = "Text2"
        ' Setting properties marks the profile as changed, and SaveSettings clears that mark.
        Assert.True(oProfile.HasChanged)
        oProfile.SaveSettings()
        Assert.False(oProfile.HasChanged)
        Assert.Equal("/tmp/charts", New ProfileData().txtSaveLoc)

        ' After SaveAs, a fresh ProfileData loads "Second", so the new profile becomes the one
        ' that is loaded.
        oProfile.SaveAs("Second")
        Dim oSecond As New ProfileData()
        Assert.Equal("Second", oSecond.ProfileName)
        Assert.Equal("Text2", oSecond.cbIPTField)

        oProfile.ProfileName = "Default Profile"
        oProfile.MakeDefault()
        Assert.Equal("Default Profile", New ProfileData().ProfileName)

        ' Deleting the default profile is refused with a message, and deleting "Second" is
        ' expected to switch that object back to the default and remove its key.
        Assert.Equal("You cannot delete the default profile", oProfile.Delete())
        Assert.Equal("Profile Deleted", oSecond.Delete())
        Assert.Equal("Default Profile", oSecond.ProfileName)
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Profiles\Second"))
        Assert.Equal("Default Profile", ReadSetting("Options", "DefaultProfile"))
    End Sub

    <Fact>
    Public Sub LADateIsValid_NeedsADateExceptForSlippedFromStatusDate()
        ResetRegistry()
        CheckForPastProfs()
        Dim oProfile As New ProfileData()
        oProfile.txtLADate = ""
        ' With no date, report type 1 is valid but type 2 is not, and entering a date makes type 2
        ' valid.
        oProfile.optRptType = 1
        Assert.True(oProfile.LADateIsValid())
        oProfile.optRptType = 2
        Assert.False(oProfile.LADateIsValid())
        oProfile.txtLADate = "2026-04-01"
        Assert.True(oProfile.LADateIsValid())
    End Sub

End Class
