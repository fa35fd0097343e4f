''' <summary>
''' Turns one invoice from a SQL Server company database into an e-way bill JSON file, or sends a
''' fixed POST to a web service, depending on one command-line argument. main splits that argument
''' into the public fields. It then branches on SoftwareType ("ERP" or anything else) and, inside
''' each branch, on the action, "Generate" or "Save". Generate calls getDt four times in a fixed
''' order (company master, e-way bill row, item lines, sales header) and gathers the results into
''' itemlist and BillList objects under an EWayBillJSONTags root, which JavaScriptSerializer writes
''' out.
''' </summary>
Public Module Module1
    ''' <summary>
    ''' SqlServerName and CompanyCode become the Data Source and the Initial Catalog of the
    ''' connection string that Generate builds.
    ''' </summary>
    Public SqlServerName As String = ""
    ''' <summary>
    ''' Picks the action: "Generate" writes a JSON file and "Save" posts to Url. Any other value
    ''' matches neither test, so the run ends with no output and no message.
    ''' </summary>
    Public TrType As String = ""
    ''' <summary>
    ''' Holds the fifth argument field, or "" when it is absent. When present, it must hold four
    ''' "~"-separated parts, which main copies into Url, ClientId, ClientSecret and GSTIN.
    ''' </summary>
    Public TrTypeSave As String = ""
    Public TrTypeSaveSplit As String = ""
    Public CompanyCode As String = ""
    Public Network As String = ""
    Public CDKey As String = ""
    Public PRODUCT As String = ""
    Public Url As String = ""
    Public ClientId As String = ""
    Public ClientSecret As String = ""
    Public GSTIN As String = ""
    ''' <summary>
    ''' Exactly "ERP" selects the first branch of main. Any other value, including the empty
    ''' default, selects the e-commerce branch.
    ''' </summary>
    Public SoftwareType As String = ""
    Dim strArgument As String
    ''' <summary>
    ''' This number is concatenated into each of the three per-invoice queries and into the ERP
    ''' output file name.
    ''' </summary>
    Dim InvId As Long
    ''' <summary>
    ''' Copied into the JSON root's version field on every Generate run.
    ''' </summary>
    Public Const EWBVersion As String = "1.0.1020"
    ''' <summary>
    ''' Shared by the company query and the tblEwayBill query; each getDt call replaces the table
    ''' the previous one returned.
    ''' </summary>
    Dim dt As DataTable = New DataTable()
    Dim toPlace As String
    Dim toPincode As String
    Dim trandistance As String
    ''' <summary>
    ''' Set only from a tblEwayBill row. With no row, or a NULL vehicleNo, it stays Nothing, and
    ''' JavaScriptSerializer writes null for VehicleNo.
    ''' </summary>
    Dim vehicleno As String
    Dim fromPincode As String
    Dim mCompanyGSTIN As String = ""
    Dim mCompanyName As String = ""
    Dim mCompanyAddr1 As String = ""
    Dim mCompanyAddr2 As String = ""
    Dim mCompanyPlace As String = ""
    ''' <summary>
    ''' Keeps "999999" when tblCompanyMaster returns no rows. It reaches FromPincode only when
    ''' fromPincode is empty or Nothing.
    ''' </summary>
    Dim mCompanyPincode As String = "999999"
    ''' <summary>
    ''' Filled from the text after the first "-" in StateOrProvince. For example, "XX-07" gives
    ''' "07". With no "-", CHARINDEX returns 0 and the whole text is kept.
    ''' </summary>
    Dim mCompanyStatecode As String = ""
    Dim excmd As String = ""
    Dim con As String
    Public Enum EnumTransMode : enumTMNone = 0 : enumTMRoad = 1 : enumTMRail = 2 : enumTMAir = 3 : enumTMship = 4 : End Enum
    ''' <summary>
    ''' BillList.TransType is an Integer, so the value main assigns from this enum is written to the
    ''' JSON as a number.
    ''' </summary>
    Public Enum EnumTransType : enumTRTNone = 0 : enumTRTRegular = 1 : enumTRTBillToshipto = 2 : enumTRTBillfromDispatchFrom = 3 : enumTRTCmbination = 4 : End Enum
    Public Enum EnumVehicleType : enumVTNone = 0 : enumVTRegular = 1 : enumVTODC = 2 : End Enum
    ''' <summary>
    ''' The input type of getVehType and getDocType, which map these values to short text codes.
    ''' </summary>
    Public Enum EnumDocType : enumDTNone = 0 : enumDTTaxInvoice = 1 : enumDTBillOfSupply = 2 : enumDTBillOfEntry = 3 : enumDTDeliveryChellan = 4 : enumDTOthers = 5 : End Enum
    Public Enum EnumSubType : enumSTNone = 0 : enumSTSupply = 1 : enumSTImport = 2 : enumSTExport = 3 : enumSTJobWork = 4 : enumSTForOwnUse = 5 : enumSTJobRetrnWork = 6 : enumSTSalesReturn = 7 : enumSTOthers = 8 : enumSTSKD = 9 : enumSTLineSales = 10 : enumSTReceiptNotKnow = 11 : enumSTExhibitionOrFairs = 12 : End Enum

    ''' <summary>
    ''' Runs once per process. It reports every outcome only through message boxes: a server reply,
    ''' an error text, or nothing at all after a file is written.
    ''' </summary>
    Sub main(ByVal args() As String)
        ' Only args(0) is read, so the whole setting string must arrive as a single argument; any
        ' further arguments are ignored.
        If args.Length = 0 Then
            MsgBox("Please enter an argument. There is no argument provided!", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Any exception from here on lands in the Catch at the end, which shows its message.
        ' Nothing after the failing step is written.
        Try
            strArgument = args(0)
            ' args(0) carries every setting as one string split on "æ": 0 action ("Generate" or
            ' "Save"), 1 SQL server, 2 company database, 3 invoice id, 4 optional service
            ' settings, 5 optional software type. With fewer than four parts, indexing throws and
            ' the run ends in the outer Catch.
            Dim SplitData() As String = strArgument.Split("æ")
            TrType = SplitData(0)
            SqlServerName = SplitData(1)
            CompanyCode = SplitData(2)
            ' This is an implicit text-to-Long conversion: "125" gives 125, while non-numeric text
            ' throws, and the outer Catch reports it before any query runs.
            InvId = SplitData(3)
            ' A missing fifth field raises IndexOutOfRangeException and is caught here, so the
            ' argument may stop after the invoice id. The sixth field is handled the same way just
            ' below, and an empty SoftwareType then selects the e-commerce branch.
            Try
                TrTypeSave = SplitData(4)
            Catch ex As Exception
                TrTypeSave = ""
            End Try
            Try
                SoftwareType = SplitData(5)
            Catch ex As Exception
                SoftwareType = ""
            End Try
            If TrTypeSave = "" Then
                'NoSplit
            Else
                ' This split runs before the action is chosen. A fifth field with fewer than four
                ' "~" parts therefore throws and stops Generate as well as Save.
                Dim SaveParts() As String = TrTypeSave.Split("~")
                Url = SaveParts(0)
                ClientId = SaveParts(1)
                ClientSecret = SaveParts(2)
                GSTIN = SaveParts(3)
            End If
            ' The Else branch below repeats this one. It differs in filtering tblSales to
            ' e-commerce bills, in taking DocType and the consignee fields from tblEwayBill, and
            ' in using a fixed output file name.
            If SoftwareType = "ERP" Then
                If TrType = "Generate" Then
                    Dim response As String = ""
                    ' Each getDt call below opens and closes its own connection from this string.
                    con = "Data Source=" & SqlServerName & ";" & "Initial Catalog=" & CompanyCode & ";" & "Persist Security Info=True;User ID=sa;Password=YOUR_PASSWORD"
                    Dim Bills As New List(Of BillList)
                    Dim objJsonRoot As New EWayBillJSONTags()
                    Dim Items As New List(Of itemlist)
                    objJsonRoot.version = EWBVersion
                    Dim Query As String = ""
                    ' The loop below reads these columns by position 0 to 5, so reordering the
                    ' select list changes which company field gets which value.
                    Query = "Select kgst,CompanyName,Address,City,PostalCode,REPLACE(Substring(StateOrProvince, Charindex('-',StateOrProvince)+1, LEN(StateOrProvince)),'','') StateCode from tblCompanyMaster"
                    dt = getDt(con, Query)
                    If dt.Rows.Count > 0 Then
                        ' With several company rows, each pass overwrites the fields, so the last
                        ' row returned wins. With none, the fields keep their initial values.
                        For a = 0 To dt.Rows.Count - 1
                            ' These reads are not guarded: a NULL in any of the six columns fails
                            ' the conversion to String and ends the run through the outer Catch.
                            mCompanyGSTIN = dt.Rows(a)(0)
                            mCompanyName = dt.Rows(a)(1)
                            mCompanyAddr1 = dt.Rows(a)(2)
                            mCompanyPlace = dt.Rows(a)(3)
                            mCompanyPincode = dt.Rows(a)(4)
                            mCompanyStatecode = dt.Rows(a)(5)
                        Next
                    End If

                    Dim Select_Str As String = ""
                    Dim supplyType As String = ""
                    Dim SubsuppType As String = ""
                    Dim docType As String = ""
                    Dim fromAddr2 As String = ""
                    Dim toAddr2 As String = ""
                    Dim toAddr1 As String = ""
                    Dim toPincode As String = ""
                    Dim toPlace As String = ""
                    Dim fromStateCode As String = ""
                    Dim toStateCode As String = ""
                    Dim actFromStateCode As String = ""
                    Dim toGstin As String = ""
                    Dim transMode As Integer = 0
                    Dim trandistance As Integer = 0
                    Dim transDocDate As String = ""
                    Dim vehicleType As String = ""
                    Dim transDocNo As String = ""
                    Dim transporterName As String = ""


                    ' The isnull defaults mean a row with no transport data still yields transMode
                    ' 1, vehicleType "R" and distance 0. Pincodeoftheconsignee is aliased as
                    ' toPincode so that it matches the name read in the loop.
                    Select_Str = "Select ewayBillID, EwayBillNo, InvID, VchtypeID,isnull(supplyType,'') as supplyType, isnull(subSupplyType,'') as subSupplyType, isnull(subSypplyDesc,'') subSypplyDesc,isnull(docType,'') as docType, docNo, docDate, fromGstin, LegalNameofconsignor, fromAddr1, fromAddr2, fromPlace, fromPincode, fromStateCode, 
                         actFromStateCode, toGstin, toTrdname, toAddr1, toAddr2, Placeofconsignee, Pincodeoftheconsignee as toPincode, toStateCode, actToStateCode,isnull(transMode,1) as transMode, isnull(vehicleType,'R') as vehicleType, isnull(transDistance,0) as transDistance, transporterId,isnull(transporterName,'') as transporterName,isnull(transDocNo,'') as transDocNo, 
                         isnull(transDocDate,'') as transDocDate, vehicleNo, SubSupplyTypeText, SupplyTypeText
FROM    tblEwayBill where InvID =" & InvId & ""

                    dt = getDt(con, Select_Str)
                    If dt.Rows.Count > 0 Then
                        ' Several rows for one invoice are not merged. Each pass overwrites, and a
                        ' field whose read fails on a later row keeps the earlier row's value.
                        For a = 0 To dt.Rows.Count - 1
                            ' Each read has its own Try. A NULL in a column without isnull, or a
                            ' missing column, leaves that variable unchanged, and the remaining
                            ' reads still run.
                            Try
                                vehicleno = dt.Rows(a)("vehicleNo")
                            Catch ex As Exception
                            End Try
                            Try
                                fromPincode = dt.Rows(a)("fromPincode")
                            Catch ex As Exception
                            End Try
                            Try
                                supplyType = dt.Rows(a)("supplyType")
                            Catch ex As Exception
                            End Try
                            Try
                                SubsuppType = dt.Rows(a)("subSupplyType")
                            Catch ex As Exception
                            End Try
                            Try
                                docType = dt.Rows(a)("docType")
                            Catch ex As Exception
                            End Try
                            Try
                                toGstin = dt.Rows(a)("fromGstin")
                            Catch ex As Exception
                            End Try
                            Try
                                fromAddr2 = dt.Rows(a)("fromAddr2")
                            Catch ex As Exception
                            End Try
                            Try
                                toPlace = dt.Rows(a)("Placeofconsignee")
                            Catch ex As Exception
                            End Try
                            Try
                                toPincode = dt.Rows(a)("toPincode")
                            Catch ex As Exception
                            End Try
                            Try
                                fromStateCode = dt.Rows(a)("fromStateCode")
                            Catch ex As Exception
                            End Try
                            Try
                                toAddr1 = dt.Rows(a)("toAddr1")
                            Catch ex As Exception
                            End Try
                            Try
                                toAddr2 = dt.Rows(a)("toAddr2")
                            Catch ex As Exception
                            End Try
                            Try
                                toStateCode = dt.Rows(a)("toStateCode")
                            Catch ex As Exception
                            End Try
                            Try
                                ' Convert.ToInt32 rounds a fractional distance to the nearest
                                ' whole number, with halves going to even: 12.5 gives 12 and 13.5
                                ' gives 14.
                                trandistance = Convert.ToInt32(dt.Rows(a)("transDistance"))
                            Catch ex As Exception
                            End Try
                            Try
                                transporterName = dt.Rows(a)("transporterName")
                            Catch ex As Exception
                            End Try
                            Try
                                transDocNo = dt.Rows(a)("transDocNo")
                            Catch ex As Exception
                            End Try
                            Try
                                transDocDate = dt.Rows(a)("transDocDate")
                            Catch ex As Exception
                            End Try
                            ' vehicleType and transMode share one Try. If the first read fails,
                            ' transMode is not read and keeps its earlier value.
                            Try
                                vehicleType = dt.Rows(a)("vehicleType")
                                transMode = dt.Rows(a)("transMode")
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                    ' Set from the first item row only, and later copied onto every bill as its
                    ' mainHsnCode.
                    Dim mainHsnCode As Long = 0
                    Dim dtItem As New DataTable
                    ' The join drops sales lines whose ItemId has no tblItemMaster row. The
                    ' IcessPercent alias is the column that feeds cessRate.
                    Dim strItem As String = "Select  SI.SlNo, isnull(M.ItemName,'') as ItemName,M.HSNID,SI.Qty,M.Unit,SI.ITaxableAmount," & vbCrLf & "SI.SGSTTaxPer, SI.CGSTTaxPer, SI.IGSTTaxPer, SI.ICessonTax IcessPercent, SI.iCessOnTax from tblsalesItem " & vbCrLf & "SI, tblItemMaster M where SI.ItemId=M.ItemID And SI.InvID =" & InvId & ""
                    dtItem = getDt(con, strItem)
                    If dtItem.Rows.Count > 0 Then
                        For i = 0 To dtItem.Rows.Count - 1
                            Dim Entry As New itemlist
                            ' None of the item reads are in a Try. A NULL numeric column becomes
                            ' "" through ToString, fails its conversion, and ends the run with no
                            ' file written.
                            Entry.ItemNo = dtItem.Rows(i)("SlNo").ToString()
                            Entry.ProductName = dtItem.Rows(i)("ItemName").ToString()
                            Entry.ProductDesc = dtItem.Rows(i)("ItemName").ToString()
                            Entry.HsnCode = dtItem.Rows(i)("HSNID").ToString()
                            If i = 0 Then
                                ' No ORDER BY is given, so the server decides which row comes
                                ' first. HSNID text that is empty or non-numeric fails the
                                ' conversion to Long here.
                                mainHsnCode = dtItem.Rows(i)("HSNID").ToString()
                            End If
                            ' Convert.ToInt32 on text accepts whole numbers only. "3" gives 3, but
                            ' a decimal column rendered as "3.00" throws FormatException and ends
                            ' the run.
                            Entry.quantity = Convert.ToInt32(dtItem.Rows(i)("Qty").ToString())
                            Entry.qtyUnit = dtItem.Rows(i)("Unit").ToString()
                            ' The text is parsed with the current culture, the same culture
                            ' ToString used to produce it.
                            Entry.taxableAmout = Convert.ToDecimal(dtItem.Rows(i)("ITaxableAmount").ToString())
                            Entry.sgstRate = Convert.ToDecimal(dtItem.Rows(i)("SGSTTaxPer").ToString())
                            Entry.igstRate = Convert.ToDecimal(dtItem.Rows(i)("IGSTTaxPer").ToString())
                            Entry.cgstRate = Convert.ToDecimal(dtItem.Rows(i)("CGSTTaxPer").ToString())
                            Entry.cessRate = Convert.ToDecimal(dtItem.Rows(i)("IcessPercent").ToString())
                            Entry.cessNnAdvol = 0.0
                            Items.Add(Entry)
                        Next
                    End If

                    Dim dtSales As New DataTable
                    Dim strSales As String = ""
                    ' Unlike the e-commerce query, this one has no BillType filter and no isnull
                    ' defaults. A NULL RoundOff or total therefore reaches Convert.ToDecimal as ""
                    ' and throws.
                    strSales = " Select  InvId,InvNo,Case When VchTypeID=1 Then 'O' else 'I' end as VchTypeID,InvDate,PartyAddress, PartyGSTIN, party, RoundOff, StateId, NetAmount, CGSTTotal, SGSTTotal, IGSTTotal,CessOnTax as CessAmountTot, Cess, OtherExpense, BillAmt from tblSales where  InvId=" & InvId & ""
                    dtSales = getDt(con, strSales)
                    If dtSales.Rows.Count > 0 Then
                        For j = 0 To dtSales.Rows.Count - 1
                            Dim billItem As New BillList
                            Try
                                billItem.UserGSTIN = mCompanyGSTIN
                            Catch ex As Exception
                            End Try
                            billItem.SupplyType = "O"
                            ' SubsuppType is text, so it is converted to Integer here, outside any
                            ' Try. Empty text (no tblEwayBill row) gives 0; a non-numeric value ends
                            ' the run with no file.
                            billItem.SubSupplyType = If(SubsuppType = "", 0, SubsuppType)
                            ' Fixed "INV" in this branch; the e-commerce branch copies docType
                            ' from tblEwayBill instead.
                            billItem.DocType = "INV"
                            billItem.DocNo = dtSales.Rows(0)("InvNo").ToString()
                            ' The quoted slashes are literal, so the separator is "/" whatever the
                            ' culture's date separator is, and day and month are zero-padded to
                            ' two digits.
                            billItem.DocDate = Date.Parse(dtSales.Rows(0)("InvDate")).ToString("dd'/'MM'/'yyyy")
                            billItem.TransType = EnumTransType.enumTRTRegular
                            billItem.FromGSTIN = mCompanyGSTIN
                            billItem.FromTrdName = mCompanyName
                            billItem.FromAddr1 = mCompanyAddr1
                            billItem.FromAddr2 = mCompanyAddr2
                            billItem.FromPlace = mCompanyPlace
                            ' fromPincode is a module field. If no tblEwayBill row set it, it is
                            ' still Nothing, and the company's PostalCode is sent instead.
                            billItem.FromPincode = If(fromPincode = "", mCompanyPincode, fromPincode)
                            ' Trim removes spaces left around the derived code. For example, "XX-
                            ' 07" yields " 07" from the query and "07" here.
                            billItem.FromStatecode = Trim(mCompanyStatecode)
                            billItem.ActualFromStatecode = Trim(mCompanyStatecode)
                            ' DBNull.ToString returns "", so a NULL GSTIN or address is sent as an
                            ' empty string instead of stopping the run.
                            billItem.toGstin = dtSales.Rows(0)("partygstin").ToString()
                            ' Converted to Integer outside any Try, so a non-numeric pincode ends
                            ' the run here. An empty one (no tblEwayBill row or a NULL pincode)
                            ' gives 0.
                            billItem.toPincode = If(toPincode = "", 0, toPincode)
                            billItem.toAddr1 = dtSales.Rows(0)("partyaddress").ToString()
                            Try
                                billItem.toAddr2 = toAddr2
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.toPlace = toPlace
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.toPincode = toPincode
                            Catch ex As Exception
                            End Try
                            Try
                                ' In this branch both state codes come from tblSales.StateId. A
                                ' NULL gives "" because of ToString.
                                billItem.toStatecode = dtSales.Rows(0)("stateid").ToString()
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.ActualToStateCode = dtSales.Rows(0)("stateid").ToString()
                            Catch ex As Exception
                            End Try
                            ' These totals are copied as stored, not summed from Items. Empty or
                            ' non-numeric text throws FormatException outside any Try.
                            billItem.totalValue = Convert.ToDecimal(dtSales.Rows(0)("NetAmount").ToString())
                            billItem.CGSTValue = Convert.ToDecimal(dtSales.Rows(0)("CGSTTotal").ToString())
                            billItem.SGSTValue = Convert.ToDecimal(dtSales.Rows(0)("SGSTTotal").ToString())
                            billItem.IGSTValue = Convert.ToDecimal(dtSales.Rows(0)("IGSTTotal").ToString())
                            billItem.CessValue = Convert.ToDecimal(dtSales.Rows(0)("CessAmountTot").ToString())
                            billItem.TotNonAdvolVal = 0.0
                            ' Round-off and other expenses are summed into one value. For example,
                            ' RoundOff -0.40 and OtherExpense 50.00 give OthVal 49.60.
                            billItem.OthVal = Convert.ToDecimal(dtSales.Rows(0)("RoundOff").ToString()) + Convert.ToDecimal(dtSales.Rows(0)("OtherExpense").ToString())
                            billItem.totInvValue = Convert.ToDecimal(dtSales.Rows(0)("BillAmt").ToString())
                            Try
                                billItem.transMode = transMode
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.tranDistance = trandistance
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.transporterName = transporterName
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.transDocNo = transDocNo
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.transDocDate = transDocDate
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.VehicleNo = vehicleno
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.VehicleType = vehicleType
                            Catch ex As Exception
                            End Try
                            Try
                                ' Narrowing Long to Integer throws OverflowException for codes
                                ' above 2147483647. The Try catches it, and the bill's mainHsnCode
                                ' stays 0.
                                billItem.mainHsnCode = mainHsnCode
                            Catch ex As Exception
                            End Try
                            ' Each BillList built in this loop receives the same Items list
                            ' object, not a copy.
                            billItem.ItemList = Items
                            Bills.Add(billItem)
                        Next
                    End If
                    ' When tblSales returns no row, Bills is empty, and the file is still written
                    ' with an empty BillLists array.
                    objJsonRoot.BillLists = Bills
                    Dim s As JavaScriptSerializer = New JavaScriptSerializer()
                    ' JavaScriptSerializer uses the public field names as JSON keys, so renaming a
                    ' field in BillList or itemlist changes the output keys.
                    response = s.Serialize(objJsonRoot)
                    Dim strFileNmae As String = ""
                    ' The file is named per invoice. For example, InvId 125 gives
                    ' "EWayBill125.json", so different invoices do not overwrite each other.
                    strFileNmae = "EWayBill" & InvId
                    'Check whether Directory (Folder) exists.
                    If Not IO.Directory.Exists("C:\RALNEZOData\EwayBillJSON") Then
                        'Directory (Folder) does not exists. Create it.
                        IO.Directory.CreateDirectory("C:\RALNEZOData\EwayBillJSON")
                    End If
                    ' With append False, an existing file of the same name is replaced.
                    ' StreamWriter writes UTF-8 by default.
                    Dim outputFile As New StreamWriter("C:\RALNEZOData\EwayBillJSON\" & strFileNmae & ".json", False)
                    outputFile.Write(response)
                    outputFile.Close()
                    outputFile.Dispose()
                    ' Starting a folder path opens it in the shell's file browser. The file is
                    ' already written, so a failure to open the folder is not shown as the run's.
                    Try
                        Process.Start("C:\RALNEZOData\EwayBillJSON\")
                    Catch ex As Exception
                    End Try
                ElseIf TrType = "Save" Then
                    ' With no fifth argument field, Url is "" and WebRequest.Create throws, which
                    ' ends the run.
                    Dim request As HttpWebRequest = DirectCast(WebRequest.Create(Url), HttpWebRequest)
                    request.Method = "POST"
                    ' Each header value is wrapped in single quotes, so a ClientId of abc is sent
                    ' as 'abc'.
                    request.Headers.Add("client_Id", "'" & ClientId & "'")
                    request.Headers.Add("client_Secret", "'" & ClientSecret & "'")
                    request.Headers.Add("GSTIN", "'" & GSTIN & "'")
                    ' The body is the same fixed JSON on every call; InvId and the database play
                    ' no part in Save.
                    Dim postData As String = "{""path"": ""/Backups""}"
                    request.ContentType = "application/json"
                    ' ContentLength must be set before GetRequestStream is called. HttpWebRequest
                    ' rejects a change afterwards, and it rejects writing more bytes than
                    ' declared.
                    Dim byteArray() As Byte = Encoding.ASCII.GetBytes(postData)
                    request.ContentLength = byteArray.Length
                    Dim dataStream As Stream = request.GetRequestStream()
                    dataStream.Write(byteArray, 0, byteArray.Length)
                    ' A non-success status makes GetResponse throw a WebException, which the outer
                    ' Catch shows.
                    Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                    ' Debug.Print calls are compiled only into builds with DEBUG defined, so
                    ' release builds show no status text.
                    Debug.Print(response.StatusDescription)
                    Dim responseStream As Stream = response.GetResponseStream()
                    Dim reader As New StreamReader(responseStream)
                    Dim responseFromServer As String = reader.ReadToEnd()
                    ' The whole response body is shown unparsed. This is the only result Save
                    ' reports.
                    MsgBox(responseFromServer)
                    reader.Close()
                    responseStream.Close()
                    response.Close()
                End If
            Else
                ' Follows the same four-query sequence as the ERP Generate path, with the
                ' differences noted where that branch begins.
                If TrType = "Generate" Then
                    Dim response As String = ""
                    con = "Data Source=" & SqlServerName & ";" & "Initial Catalog=" & CompanyCode & ";" & "Persist Security Info=True;User ID=sa;Password=YOUR_PASSWORD"
                    Dim Bills As New List(Of BillList)
                    Dim objJsonRoot As New EWayBillJSONTags()
                    Dim Items As New List(Of itemlist)
                    objJsonRoot.version = EWBVersion
                    Dim Query As String = ""
                    Query = "Select kgst,CompanyName,Address,City,PostalCode,REPLACE(Substring(StateOrProvince, Charindex('-',StateOrProvince)+1, LEN(StateOrProvince)),'','') StateCode from tblCompanyMaster"
                    dt = getDt(con, Query)
                    If dt.Rows.Count > 0 Then
                        For a = 0 To dt.Rows.Count - 1
                            mCompanyGSTIN = dt.Rows(a)(0)
                            mCompanyName = dt.Rows(a)(1)
                            mCompanyAddr1 = dt.Rows(a)(2)
                            mCompanyPlace = dt.Rows(a)(3)
                            mCompanyPincode = dt.Rows(a)(4)
                            mCompanyStatecode = dt.Rows(a)(5)
                        Next
                    End If

                    Dim Select_Str As String = ""
                    Dim supplyType As String = ""
                    Dim SubsuppType As String = ""
                    Dim docType As String = ""
                    Dim fromAddr2 As String = ""
                    Dim toAddr2 As String = ""
                    Dim toAddr1 As String = ""
                    Dim toPincode As String = ""
                    Dim toPlace As String = ""
                    Dim fromStateCode As String = ""
                    Dim toStateCode As String = ""
                    Dim toGstin As String = ""
                    Dim fromGstin As String = ""
                    Dim transMode As Integer = 0
                    Dim trandistance As Integer = 0
                    Dim transDocDate As String = ""
                    Dim vehicleType As String = ""
                    Dim transDocNo As String = ""
                    Dim transporterName As String = ""


                    ' Pincodeoftheconsignee keeps its own name here, so the loop below reads it
                    ' under that name rather than as toPincode.
                    Select_Str = "Select ewayBillID, EwayBillNo, InvID, VchtypeID,isnull(supplyType,'') as supplyType, isnull(subSupplyType,'') as subSupplyType, isnull(subSypplyDesc,'') subSypplyDesc,isnull(docType,'') as docType, docNo, docDate, fromGstin, LegalNameofconsignor, fromAddr1, fromAddr2, fromPlace, fromPincode, fromStateCode, 
                         actFromStateCode, toGstin, toTrdname, toAddr1, toAddr2, Placeofconsignee, Pincodeoftheconsignee, toStateCode, actToStateCode,isnull(transMode,1) as transMode, isnull(vehicleType,'R') as vehicleType, isnull(transDistance,0) as transDistance, transporterId,isnull(transporterName,'') as transporterName,isnull(transDocNo,'') as transDocNo, 
                         isnull(transDocDate,'') as transDocDate, vehicleNo, SubSupplyTypeText, SupplyTypeText
FROM    tblEwayBill where InvID =" & InvId & ""

                    dt = getDt(con, Select_Str)
                    If dt.Rows.Count > 0 Then
                        For a = 0 To dt.Rows.Count - 1
                            Try
                                vehicleno = dt.Rows(a)("vehicleNo")
                            Catch ex As Exception
                            End Try
                            Try
                                fromPincode = dt.Rows(a)("fromPincode")
                            Catch ex As Exception
                            End Try
                            Try
                                supplyType = dt.Rows(a)("supplyType")
                            Catch ex As Exception
                            End Try
                            Try
                                SubsuppType = dt.Rows(a)("subSupplyType")
                            Catch ex As Exception
                            End Try
                            Try
                                docType = dt.Rows(a)("docType")
                            Catch ex As Exception
                            End Try
                            Try
                                fromGstin = dt.Rows(a)("fromGstin")
                            Catch ex As Exception
                            End Try
                            Try
                                ' In this branch toGstin holds the consignee's GSTIN from
                                ' tblEwayBill and is placed on the bill as its toGstin.
                                toGstin = dt.Rows(a)("toGstin")
                            Catch ex As Exception
                            End Try
                            Try
                                fromAddr2 = dt.Rows(a)("fromAddr2")
                            Catch ex As Exception
                            End Try
                            Try
                                toPlace = dt.Rows(a)("Placeofconsignee")
                            Catch ex As Exception
                            End Try
                            Try
                                toPincode = dt.Rows(a)("Pincodeoftheconsignee")
                            Catch ex As Exception
                            End Try
                            Try
                                fromStateCode = dt.Rows(a)("fromStateCode")
                            Catch ex As Exception
                            End Try
                            Try
                                toAddr1 = dt.Rows(a)("toAddr1")
                            Catch ex As Exception
                            End Try
                            Try
                                toAddr2 = dt.Rows(a)("toAddr2")
                            Catch ex As Exception
                            End Try
                            Try
                                toStateCode = dt.Rows(a)("toStateCode")
                            Catch ex As Exception
                            End Try
                            Try
                                trandistance = Convert.ToInt32(dt.Rows(a)("transDistance"))
                            Catch ex As Exception
                            End Try
                            Try
                                transporterName = dt.Rows(a)("transporterName")
                            Catch ex As Exception
                            End Try
                            Try
                                transDocNo = dt.Rows(a)("transDocNo")
                            Catch ex As Exception
                            End Try
                            Try
                                transDocDate = dt.Rows(a)("transDocDate")
                            Catch ex As Exception
                            End Try
                            Try
                                vehicleType = dt.Rows(a)("vehicleType")
                                transMode = dt.Rows(a)("transMode")
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                    Dim mainHsnCode As Long = 0
                    Dim dtItem As New DataTable
                    Dim strItem As String = "Select  SI.SlNo, isnull(M.ItemName,'') as ItemName,M.HSNID,SI.Qty,M.Unit,SI.ITaxableAmount," & vbCrLf & "SI.SGSTTaxPer, SI.CGSTTaxPer, SI.IGSTTaxPer, SI.ICessonTax IcessPercent, SI.iCessOnTax from tblsalesItem " & vbCrLf & "SI, tblItemMaster M where SI.ItemId=M.ItemID And SI.InvID =" & InvId & ""
                    dtItem = getDt(con, strItem)
                    If dtItem.Rows.Count > 0 Then
                        For i = 0 To dtItem.Rows.Count - 1
                            Dim Entry As New itemlist
                            Entry.ItemNo = dtItem.Rows(i)("SlNo").ToString()
                            Entry.ProductName = dtItem.Rows(i)("ItemName").ToString()
                            Entry.ProductDesc = dtItem.Rows(i)("ItemName").ToString()
                            Entry.HsnCode = dtItem.Rows(i)("HSNID").ToString()
                            If i = 0 Then
                                mainHsnCode = dtItem.Rows(i)("HSNID").ToString()
                            End If
                            Entry.quantity = Convert.ToInt32(dtItem.Rows(i)("Qty").ToString())
                            Entry.qtyUnit = dtItem.Rows(i)("Unit").ToString()
                            Entry.taxableAmout = Convert.ToDecimal(dtItem.Rows(i)("ITaxableAmount").ToString())
                            Entry.sgstRate = Convert.ToDecimal(dtItem.Rows(i)("SGSTTaxPer").ToString())
                            Entry.igstRate = Convert.ToDecimal(dtItem.Rows(i)("IGSTTaxPer").ToString())
                            Entry.cgstRate = Convert.ToDecimal(dtItem.Rows(i)("CGSTTaxPer").ToString())
                            Entry.cessRate = Convert.ToDecimal(dtItem.Rows(i)("IcessPercent").ToString())
                            Entry.cessNnAdvol = 0.0
                            Items.Add(Entry)
                        Next
                    End If

                    Dim dtSales As New DataTable
                    Dim strSales As String = ""
                    ' Only rows whose BillType is one of the three listed spellings match.
                    ' PartyAddress is a constant '' and RoundOff defaults to 0, unlike the ERP
                    ' query.
                    strSales = " Select  InvId,InvNo,Case When VchType='Sales' Then 'O' else 'I' end as VchTypeID,InvDate,'' as PartyAddress,isnull(PartyGSTIN,'') as PartyGSTIN,isnull(party,'') as party,isnull(RoundOff,0) as RoundOff, StateId, NetAmount, CGSTTotal, SGSTTotal, IGSTTotal,CessOnTax CessAmountTot, OtherExpense, BillAmt from tblSales where (BillType='E-Commerce' Or BillType='E Commerce' Or BillType='E commerce' ) and InvId=" & InvId & ""
                    dtSales = getDt(con, strSales)
                    ' An invoice that is not an e-commerce bill returns no row, so Bills stays
                    ' empty and a file with an empty BillLists array is still written.
                    If dtSales.Rows.Count > 0 Then
                        For j = 0 To dtSales.Rows.Count - 1
                            Dim billItem As New BillList
                            Try
                                billItem.UserGSTIN = mCompanyGSTIN
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.SupplyType = "O"
                            Catch ex As Exception
                            End Try
                            ' As in the ERP branch, this conversion runs outside a Try, so a
                            ' non-numeric subSupplyType ends the run.
                            billItem.SubSupplyType = If(SubsuppType = "", 0, SubsuppType)
                            ' Copied from tblEwayBill. With no row the local keeps its initial "",
                            ' and that is what the JSON receives.
                            billItem.DocType = docType
                            billItem.DocNo = dtSales.Rows(0)("InvNo").ToString()
                            billItem.DocDate = Date.Parse(dtSales.Rows(0)("InvDate")).ToString("dd'/'MM'/'yyyy")
                            billItem.TransType = EnumTransType.enumTRTRegular
                            billItem.FromGSTIN = mCompanyGSTIN
                            billItem.FromTrdName = mCompanyName
                            billItem.FromAddr1 = mCompanyAddr1
                            billItem.FromAddr2 = mCompanyAddr2
                            billItem.FromPlace = mCompanyPlace
                            billItem.FromPincode = If(fromPincode = "", mCompanyPincode, fromPincode)
                            billItem.FromStatecode = Trim(mCompanyStatecode)
                            billItem.ActualFromStatecode = Trim(mCompanyStatecode)
                            ' The consignee's GSTIN and address come from tblEwayBill here;
                            ' tblSales supplies only the document number, date and totals.
                            billItem.toGstin = toGstin
                            billItem.toAddr1 = toAddr1
                            Try
                                billItem.toAddr2 = toAddr2
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.toPlace = toPlace
                            Catch ex As Exception
                            End Try
                            Try
                                ' The String-to-Integer conversion sits inside this Try, so an
                                ' empty or non-numeric pincode is caught and the bill's toPincode
                                ' stays 0.
                                billItem.toPincode = toPincode
                            Catch ex As Exception
                            End Try
                            Try
                                ' Both state codes come from tblEwayBill.toStateCode and are not
                                ' trimmed.
                                billItem.toStatecode = toStateCode
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.ActualToStateCode = toStateCode
                            Catch ex As Exception
                            End Try
                            billItem.totalValue = Convert.ToDecimal(dtSales.Rows(0)("NetAmount").ToString())
                            billItem.CGSTValue = Convert.ToDecimal(dtSales.Rows(0)("CGSTTotal").ToString())
                            billItem.SGSTValue = Convert.ToDecimal(dtSales.Rows(0)("SGSTTotal").ToString())
                            billItem.IGSTValue = Convert.ToDecimal(dtSales.Rows(0)("IGSTTotal").ToString())
                            billItem.CessValue = Convert.ToDecimal(dtSales.Rows(0)("CessAmountTot").ToString())
                            billItem.TotNonAdvolVal = 0.0
                            ' RoundOff was defaulted to 0 in the query, so a NULL adds nothing.
                            ' OtherExpense has no default and must not be NULL.
                            billItem.OthVal = Convert.ToDecimal(dtSales.Rows(0)("RoundOff").ToString()) + Convert.ToDecimal(dtSales.Rows(0)("OtherExpense").ToString())
                            billItem.totInvValue = Convert.ToDecimal(dtSales.Rows(0)("BillAmt").ToString())
                            Try
                                billItem.transMode = transMode
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.tranDistance = trandistance
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.transporterName = transporterName
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.transDocNo = transDocNo
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.transDocDate = transDocDate
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.VehicleNo = vehicleno
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.VehicleType = vehicleType
                            Catch ex As Exception
                            End Try
                            Try
                                billItem.mainHsnCode = mainHsnCode
                            Catch ex As Exception
                            End Try
                            billItem.ItemList = Items
                            Bills.Add(billItem)
                        Next
                    End If
                    objJsonRoot.BillLists = Bills
                    Dim s As JavaScriptSerializer = New JavaScriptSerializer()
                    response = s.Serialize(objJsonRoot)
                    Dim strFileNmae As String = ""
                    ' A fixed name, so each e-commerce run overwrites the file from the previous
                    ' run.
                    strFileNmae = "EWayBill"
                    'Check whether Directory (Folder) exists.
                    If Not IO.Directory.Exists("C:\RALNEZOData\EwayBillJSON") Then
                        'Directory (Folder) does not exists. Create it.
                        IO.Directory.CreateDirectory("C:\RALNEZOData\EwayBillJSON")
                    End If
                    ' WriteAllText replaces any existing file and writes UTF-8.
                    File.WriteAllText("C:\RALNEZOData\EwayBillJSON\" & strFileNmae & ".json", response)
                    Try
                        Process.Start("C:\RALNEZOData\EwayBillJSON\")
                    Catch ex As Exception
                    End Try
                ElseIf TrType = "Save" Then
                    ' Sends the same request as the ERP branch's Save: a fixed body, quoted header
                    ' values, and the reply shown in a message box.
                    Dim request As HttpWebRequest = DirectCast(WebRequest.Create(Url), HttpWebRequest)
                    request.Method = "POST"
                    request.Headers.Add("client_Id", "'" & ClientId & "'")
                    request.Headers.Add("client_Secret", "'" & ClientSecret & "'")
                    request.Headers.Add("GSTIN", "'" & GSTIN & "'")

                    Dim postData As String = "{""path"": ""/Backups""}"

                    request.ContentType = "application/json"

                    ' Convert the post data into bytes
                    Dim byteArray() As Byte = Encoding.ASCII.GetBytes(postData)
                    ' Set the content length in the request headers
                    request.ContentLength = byteArray.Length
                    ' Write the POST data through the Stream of the request
                    Dim dataStream As Stream = request.GetRequestStream()
                    ' Write the post data to the request stream
                    dataStream.Write(byteArray, 0, byteArray.Length)

                    Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                    Debug.Print(response.StatusDescription)


                    Dim responseStream As Stream = response.GetResponseStream()
                    Dim reader As New StreamReader(responseStream)
                    Dim responseFromServer As String = reader.ReadToEnd()
                    MsgBox(responseFromServer)
                    reader.Close()
                    responseStream.Close()
                    response.Close()
                End If
            End If
        Catch ex As Exception
            ' Only the message is shown. main then returns normally, so the process exit code does
            ' not tell a caller that the run failed.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The root of the JSON document. The initializer's empty list is replaced by main with the
    ''' list of bills it built.
    ''' </summary>
    Public Class EWayBillJSONTags
        Public version As String
        Public BillLists As List(Of BillList) = New List(Of BillList)
    End Class
    ''' <summary>
    ''' One bill's header data. Integer fields serialize as JSON numbers and the rest as strings,
    ''' and any String field main leaves unassigned serializes as null.
    ''' </summary>
    Public Class BillList
        Public UserGSTIN As String
        Public SupplyType As String
        Public SubSupplyType As Integer
        Public DocType As String
        Public DocNo As String
        Public DocDate As String
        Public TransType As Integer
        Public FromGSTIN As String
        Public FromTrdName As String
        Public FromAddr1 As String
        Public FromAddr2 As String
        Public FromPlace As String
        ''' <summary>
        ''' main assigns a String here. Numeric text such as "123456" converts, and the default
        ''' "999999" becomes 999999, while text with letters or spaces inside throws.
        ''' </summary>
        Public FromPincode As Integer
        Public FromStatecode As String

        Public ActualFromStatecode As String
        Public toGstin As String
        Public toAddr1 As String
        Public toAddr2 As String
        Public toPlace As String
        Public toPincode As Integer
        Public toStatecode As String
        Public ActualToStateCode As String
        Public totalValue As Decimal
        Public CGSTValue As Decimal
        Public SGSTValue As Decimal
        Public IGSTValue As Decimal
        Public CessValue As Decimal
        Public TotNonAdvolVal As Decimal
        Public OthVal As Decimal
        Public totInvValue As Decimal
        ''' <summary>
        ''' Receives the tblEwayBill transMode number as is, defaulting to 1 through the query's
        ''' isnull.
        ''' </summary>
        Public transMode As Integer
        Public tranDistance As Integer
        Public transporterName As String
        Public transporterId As String
        Public transDocNo As String
        Public transDocDate As String
        Public VehicleNo As String
        Public VehicleType As String
        ''' <summary>
        ''' Narrower than the Long used for main's local mainHsnCode and for itemlist.HsnCode.
        ''' </summary>
        Public mainHsnCode As Integer
        Public ItemList As List(Of itemlist) = New List(Of itemlist)
    End Class
    ''' <summary>
    ''' One line item. Every BillList of a run points to the same list of these.
    ''' </summary>
    Public Class itemlist
        Public ItemNo As Integer
        Public ProductName As String
        Public ProductDesc As String
        ''' <summary>
        ''' main assigns the HSNID text, converted implicitly to Long; empty text throws outside any
        ''' Try.
        ''' </summary>
        Public HsnCode As Long

        ''' <summary>
        ''' Whole units only, because main fills it with Convert.ToInt32 on the quantity text.
        ''' </summary>
        Public quantity As Integer
        Public qtyUnit As String
        Public taxableAmout As Decimal
        Public sgstRate As Decimal
        Public cgstRate As Decimal
        Public igstRate As Decimal
        Public cessRate As Decimal
        Public cessNnAdvol As Decimal
    End Class

    ''' <summary>
    ''' Only two document types map to a code: a tax invoice gives "R" and a bill of supply gives
    ''' "O". Every other value, including enumDTNone, returns "".
    ''' </summary>
    Public Function getVehType(ByVal iDocType As EnumDocType) As String
        Dim strVehicleType As String = ""
        Try
            If iDocType = EnumDocType.enumDTTaxInvoice Then
                strVehicleType = "R"
            ElseIf iDocType = EnumDocType.enumDTBillOfSupply Then
                strVehicleType = "O"
            End If

        Catch ex As Exception
        End Try
        Return strVehicleType
    End Function
    ''' <summary>
    ''' Each defined value except enumDTNone maps to a three-letter code. enumDTNone, or any number
    ''' outside the enum, returns "".
    ''' </summary>
    Public Function getDocType(ByVal iDocType As EnumDocType) As String
        Dim strDocType As String = ""
        Try
            If iDocType = EnumDocType.enumDTTaxInvoice Then
                strDocType = "INV"
            ElseIf iDocType = EnumDocType.enumDTBillOfSupply Then
                strDocType = "BIL"
            ElseIf iDocType = EnumDocType.enumDTBillOfEntry Then
                strDocType = "BOE"
            ElseIf iDocType = EnumDocType.enumDTDeliveryChellan Then
                strDocType = "CHL"
            ElseIf iDocType = EnumDocType.enumDTOthers Then
                strDocType = "OTH"
            End If

        Catch ex As Exception
        End Try
        Return strDocType
    End Function
    ''' <summary>
    ''' No return type is declared, so the function returns Object, and callers convert it to
    ''' DataTable on assignment. SQL or connection errors are not caught here; they reach main's
    ''' outer Catch.
    ''' </summary>
    Public Function getDt(ByVal strcon As String, ByVal strcmd As String)
        ' The Using block disposes the connection even when opening the connection or executing
        ' the command throws.
        Using con As New SqlConnection(strcon)
            Dim dd As New SqlCommand(strcmd, con)
            dd.Connection.Open()
            Dim rd As SqlDataReader = dd.ExecuteReader
            Dim dt As New DataTable
            ' Load copies every row out of the reader, so the returned table stays usable after
            ' the connection closes.
            dt.Load(rd)
            con.Close()
            Return dt
        End Using
    End Function

End Module
