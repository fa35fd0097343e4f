''' <summary>
''' The stand-ins with catalog Erp made from the company schema and Rows.sql, and the e-way bill
''' account the Save test posts with.
''' </summary>
Public Class ErpStandIns
    Inherits StandIns

    Public Sub New()
        MyBase.New("--load ""Erp={0}/database/CompanyDatabase.sql"" --load ""Erp={0}/004_EWayBillERP/tests/EWayBillERP.Tests/Rows.sql""")
        ' The account's id, secret and GSTIN match the Save argument "cid~sec~…". The refused Save
        ' case sends "wrong" as the secret.
        File.WriteAllText(Path.Combine(DataDir, "ewaybill-account.json"), "{""client_Id"":""cid"",""client_Secret"":""sec"",""GSTIN"":""32AAACR1234A1Z5""}")
    End Sub
End Class

Public Class Module1Tests
    Implements IClassFixture(Of ErpStandIns), IDisposable

    ''' <summary>
    ''' This fragment is placed between the command word and the bill id. The unreachable-server
    ''' case replaces port 14330 with 1.
    ''' </summary>
    Private Const Server As String = "æ127.0.0.1,14330æErpæ"
    Private Const Folder As String = "C:\RALNEZOData\EwayBillJSON\"
    Private ReadOnly standIns As ErpStandIns
    ''' <summary>
    ''' A unique folder per test instance; Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly runFolder As String = Path.Combine(Path.GetTempPath(), "ewbrun" & Guid.NewGuid().ToString("N"))
    ' Closes the message boxes main shows, as a user's click would.
    Private ReadOnly closer As New Closer

    Public Sub New(standIns As ErpStandIns)
        Me.standIns = standIns
        ' The program writes into the literal folder C:\RALNEZOData\EwayBillJSON\ under the current directory.
        Directory.CreateDirectory(runFolder)
        Environment.CurrentDirectory = runFolder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        ' The current directory is moved off runFolder first, since Windows will not delete a
        ' directory that a process is using as its current directory.
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(runFolder, True)
    End Sub

    Private Shared Function Bill(fileName As String) As BillList
        ' Assert.Single requires that the file holds exactly one bill.
        Return Assert.Single(New JavaScriptSerializer().Deserialize(Of EWayBillJSONTags)(File.ReadAllText(Folder & fileName)).BillLists)
    End Function

    <Theory>
    <InlineData(EnumDocType.enumDTNone, "", "")>
    <InlineData(EnumDocType.enumDTTaxInvoice, "INV", "R")>
    <InlineData(EnumDocType.enumDTBillOfSupply, "BIL", "O")>
    <InlineData(EnumDocType.enumDTBillOfEntry, "BOE", "")>
    <InlineData(EnumDocType.enumDTDeliveryChellan, "CHL", "")>
    <InlineData(EnumDocType.enumDTOthers, "OTH", "")>
    Public Sub DocumentTypesMapToCodes(type As EnumDocType, docCode As String, vehicleCode As String)
        ' enumDTNone gives empty codes. Of the cases listed, only tax invoice (R) and bill of
        ' supply (O) have vehicle codes.
        Assert.Equal(docCode, getDocType(type))
        Assert.Equal(vehicleCode, getVehType(type))
    End Sub

    ''' <summary>
    ''' The four cases are a non-numeric id "10x", an argument cut short after the server, port 1,
    ''' and a wrong secret. Each must leave no output folder and show at least one box.
    ''' </summary>
    <Theory>
    <InlineData("Generateæ127.0.0.1,14330æErpæ10xææERP")>
    <InlineData("Generateæ127.0.0.1,14330")>
    <InlineData("Generateæ127.0.0.1,1æErpæ101ææERP")>
    <InlineData("Saveæ127.0.0.1,14330æErpæ101æhttp://127.0.0.1:5080/ewaybill~cid~wrong~32AAACR1234A1Z5æERP")>
    Public Sub MalformedArgumentUnreachableServerOrRefusedSaveShowsTheError(argument As String)
        Module1.main({argument})
        Assert.False(Directory.Exists(Folder))
        Assert.NotEmpty(closer.Seen)
    End Sub

    <Fact>
    Public Sub GenerateForErpWritesTheInvoiceBill()
        ' With the "ææERP" suffix the file is named EWayBill101.json. Without it (102 and 107) the
        ' name is EWayBill.json.
        Module1.main({"Generate" & Server & "101ææERP"})

        Dim b = Bill("EWayBill101.json")
        Assert.Equal({"INV/101", "INV", "05/03/2024", "06/03/2024"}, {b.DocNo, b.DocType, b.DocDate, b.transDocDate})
        Assert.Equal({"32AAACR1234A1Z5", "32", "29BBBCS5678B1Z2", "Ship Street 4", "Bengaluru", "29"},
                     {b.FromGSTIN, b.FromStatecode, b.toGstin, b.toAddr1, b.toPlace, b.toStatecode})
        Assert.Equal({682001, 560001, 2, 550, 7214}, {b.FromPincode, b.toPincode, b.transMode, b.tranDistance, b.mainHsnCode})
        ' The invoice total checks out: 1000 taxable + 180 IGST + 149.6 other = 1329.6.
        Assert.Equal({1000D, 180D, 149.6D, 1329.6D}, {b.totalValue, b.IGSTValue, b.OthVal, b.totInvValue})
        Assert.Equal({"O", "KL07AB1234"}, {b.VehicleType, b.VehicleNo})
        Assert.Equal(2, b.ItemList.Count)
        Assert.Equal({"Steel Rod", "Cement Bag"}, {b.ItemList(0).ProductName, b.ItemList(1).ProductName})
        ' The item taxable amounts 600 + 400 give the bill's totalValue of 1000.
        Assert.Equal({7214L, 4, 600D, 18D}, {b.ItemList(0).HsnCode, b.ItemList(0).quantity, b.ItemList(0).taxableAmout, b.ItemList(0).igstRate})
        Assert.Equal({2523L, 10, 400D}, {b.ItemList(1).HsnCode, b.ItemList(1).quantity, b.ItemList(1).taxableAmout})
    End Sub

    <Fact>
    Public Sub GenerateForECommerceTakesTheConsigneeFromTheEWayBill()
        ' Without the ERP suffix the document type comes out as CHL, and the consignee comes from
        ' the e-way bill row.
        Module1.main({"Generate" & Server & "102"})

        Dim b = Bill("EWayBill.json")
        Assert.Equal({"INV/102", "CHL", "07/03/2024", "29BBBCS5678B1Z2", "Ship Street 4", "Mysuru"},
                     {b.DocNo, b.DocType, b.DocDate, b.toGstin, b.toAddr1, b.toPlace})
        Assert.Equal({570001, 140, 2523, 1}, {b.toPincode, b.tranDistance, b.mainHsnCode, b.transMode})
        Assert.Equal({500D, 10D, 600D}, {b.totalValue, b.OthVal, b.totInvValue})
        Assert.Equal("Cement Bag", Assert.Single(b.ItemList).ProductName)
    End Sub

    <Fact>
    Public Sub SavePostsToTheEWayBillService()
        Module1.main({"Save" & Server & "101æhttp://127.0.0.1:5080/ewaybill~cid~sec~32AAACR1234A1Z5æERP"})
        Assert.True(Directory.Exists(Path.Combine(standIns.DataDir, "ewaybill", "Backups")))
    End Sub

    <Fact>
    Public Sub NullTransportColumnsTakeTheIsnullDefaults()
        Module1.main({"Generate" & Server & "103ææERP"})

        Dim b = Bill("EWayBill103.json")
        ' With NULL transport columns, mode defaults to 1 and distance to 0. Vehicle type defaults
        ' to "R" and the text fields to empty strings.
        Assert.Equal({1, 0}, {b.transMode, b.tranDistance})
        Assert.Equal({"R", "", "", "", ""}, {b.VehicleType, b.transporterName, b.transDocNo, b.transDocDate, b.toPlace})
    End Sub

    ' 105 and 107 have no tblEwayBill row; 106's has a NULL consignee pincode.
    <Theory>
    <InlineData("105ææERP", "EWayBill105.json", 0)>
    <InlineData("106ææERP", "EWayBill106.json", 1)>
    <InlineData("107", "EWayBill.json", 0)>
    Public Sub MissingEWayBillRowOrPincodeStillWritesTheBill(argument As String, fileName As String, subSupplyType As Integer)
        Module1.main({"Generate" & Server & argument})

        Dim b = Bill(fileName)
        Assert.Equal({subSupplyType, 0}, {b.SubSupplyType, b.toPincode})
        ' These gaps must not raise any box.
        Assert.Empty(closer.Seen)
    End Sub

    <Fact>
    Public Sub NullItemAmountEndsTheRunWithNoFile()
        Module1.main({"Generate" & Server & "104ææERP"})
        ' A NULL item amount stops the run before the JSON file is written.
        Assert.False(File.Exists(Folder & "EWayBill104.json"))
    End Sub
End Class
