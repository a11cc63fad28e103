''' <summary>
''' Checks that plugin collections are indexed by PluginID and refuse duplicate IDs, that cloning a
''' definition copies its event, actions and handler, and that an event built from IDs alone ignores
''' additional information.
''' </summary>
Public Class StructuresTests
    <Fact>
    Public Sub PluginCollectionsFindByIDAndRefuseASecondPluginWithTheSameID()
        Dim Plugins As New PluginCollection From {New DoorHandler, New PostingController}
        ' Indexed by PluginID, not by position: 3 is the PostingController and 7 is the
        ' DoorHandler.
        Assert.IsType(Of PostingController)(Plugins(3))
        Assert.Equal("Tür", Plugins(7).PluginName)
        ' A second plugin with ID 7 throws, and OutputHandlingPluginCollection does the same.
        Assert.Throws(Of ArgumentException)(Sub() Plugins.Add(New DoorHandler))
        Dim Handlers As New OutputHandlingPluginCollection From {New DoorHandler}
        Assert.Throws(Of ArgumentException)(Sub() Handlers.Add(New DoorHandler))
    End Sub

    <Fact>
    Public Sub DefinitionCloneIsADeepCopy()
        Dim Original As New StrucDefinition(New StrucEvent(1, 2, "a"),
                                            New clsActionCollection From {New StrucAction With {.ActionID = 5, .AdditionalInformation = "x"}},
                                            New StrucOutputHandler With {.PluginID = 7, .AdditionalInformation = "3abc"})
        ' Every change below goes to the copy only, including adding an action to its collection.
        Dim Copy As StrucDefinition = Original.Clone()
        Copy.Input.AdditionalInformation = "b"
        Copy.Output(0).AdditionalInformation = "y"
        Copy.Output.Add(New StrucAction)
        Copy.OutputHandler.AdditionalInformation = "4"
        Assert.Equal("a", Original.Input.AdditionalInformation)
        Assert.Equal("x", Original.Output(0).AdditionalInformation)
        Assert.Equal(1, Original.Output.Count)
        Assert.Equal("3abc", Original.OutputHandler.AdditionalInformation)
        ' An OutputHandler of Nothing is cloned as Nothing.
        Assert.Null(New StrucDefinition(New StrucEvent, New clsActionCollection, Nothing).Clone().OutputHandler)
    End Sub

    <Fact>
    Public Sub AnEventFromIDsAloneMatchesAnyAdditionalInformation()
        ' Only the two-argument constructor sets DontCompareAddInfo.
        Assert.True(New StrucEvent(1, 2).DontCompareAddInfo)
        Assert.False(New StrucEvent(1, 2, "a").DontCompareAddInfo)
    End Sub
End Class
