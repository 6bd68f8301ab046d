<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The first start: a new catalogue written by cXML and read back through the Splash.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub NewCatalogueIsCreatedAndLoadedThroughTheSplash()
        Dim sFile As String = NewCatalogue()
        Try
            Assert.True(oXML.Open)

            Dim sText As String = File.ReadAllText(sFile)
            Assert.Contains("<NextCategory>20</NextCategory>", sText)
            Assert.Contains("<Description>Other</Description>", sText)

            oXML = New cXML
            oXML.LoadXML(sFile)
            Dim oSplash As New Splash
            oSplash.ShowDialog()

            Assert.Equal(19, oCategories.Count)
            Assert.Equal("Action/Adventure", oCategories.Category(1).Description)
            Assert.Equal(0, oPeople.Count)
            Assert.Equal(0, oDVDs.Count)

            ' Creating over an existing catalogue loads it.
            oXML = New cXML
            oXML.CreateXML(sFile)
            Assert.True(oXML.Open)
            Assert.Equal(20, oXML.NextCategoryID)

            ' A file that cannot be read is not opened.
            File.WriteAllText(sFile, "<DVDs><DVD><ID>1")
            oXML.LoadXML(sFile)
            Assert.False(oXML.Open)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

End Class
