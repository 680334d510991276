Option Explicit On

Imports Zenvitra.dsTables
Imports System.IO
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Function LoadMap(ByVal filename As String) As Boolean
        ' Clearing first keeps icons, PCs and connections of the previous map from mixing with the
        ' loaded ones, and resets fonts and version to defaults.
        ClearMap()

        Dim intSpaceDelimiter As Integer

        'First we need to decompress and get the XML file out of the backup file
        Try
            Dim xcontent() As Byte
            If System.IO.File.Exists(filename) Then 'MAP FILE EXISTS
                ' Only .vnm files are unpacked. Any other extension returns True at once and
                ' leaves the map cleared.
                If System.IO.Path.GetExtension(filename) = ".vnm" Then
                    ReDim xcontent(0)
                    xcontent(0) = 0
                    ' The archive entry name is the map's base name plus .xml, the same name
                    ' SaveMapFile packs. For example, "Office.vnm" is read from its entry
                    ' "Office.xml".
                    If SharpZipLibGPLShim.SharpZipLib.ReadZIPArchiveFile(filename, System.IO.Path.GetFileNameWithoutExtension(filename) & ".xml", "<zip-password>", xcontent) Then
                        'Then we pass that file to be loaded into the project
                        Dim ms As New MemoryStream(xcontent)
                        xmlMapDoc.Load(ms)
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Else
                MsgBox("Map file does not exist", MsgBoxStyle.Critical, "Zenvitra")
                Return False
            End If
        Catch ex As Exception
            MsgBox("Failed loading map file.", MsgBoxStyle.Critical, "Zenvitra")
            Return False
        End Try

        ' Progress marks the load stages on a scale of 10: 2 header, 4 icons, 6 connections, 8
        ' devices, 10 done.
        WaitingDialog.progress = 2

        'Now we need to load the header of the XML file

        Try
            ' If the header node is missing, title, fonts, author and map size keep the defaults
            ' ClearMap just set.
            Dim headernode As XmlNode = xmlMapDoc.SelectSingleNode("//Map/Mapinfo")

            If Not headernode Is Nothing Then
                strNewDocName = headernode.Attributes("Title").InnerText
                strMapTitle = headernode.Attributes("Title").InnerText
                fntfamMapTitle = headernode.Attributes("TitleFont").InnerText
                ' The string is converted implicitly to Short. A non-numeric or missing value
                ' throws and the outer catch aborts the load.
                fntszMapTitle = headernode.Attributes("TitleFontSize").InnerText
                strMapDescr = headernode.Attributes("Description").InnerText
                strMapVer = headernode.Attributes("Version").InnerText
                ' An empty version refuses the map. A higher or lower version only warns and
                ' loading continues. A version that does not parse as Short is swallowed by the
                ' inner catch with no warning.
                Try
                    If strMapVer = "" Then
                        MsgBox("Zenvitra cannot load pre-alpha maps", MsgBoxStyle.Critical, "Zenvitra")
                        Return False
                    ElseIf Short.Parse(strMapVer) > ZenvitraVersion Then
                        MsgBox("Map was created with newer version of Zenvitra." & vbCr _
                        & "If it does not load correctly, download" & vbCr _
                        & " the latest version at www.mapmaker.example/zenvitra", MsgBoxStyle.Exclamation, "Zenvitra")
                    ElseIf Short.Parse(strMapVer) < ZenvitraVersion Then
                        MsgBox("Map was created with older version of Zenvitra." & vbCr _
                        & "It might not load correctly", MsgBoxStyle.Exclamation, "Zenvitra")
                    End If
                Catch ex As Exception 'inconsistent version
                End Try
                strMapAuthor = headernode.Attributes("Author").InnerText
                fntMapTitle = New Font(fntfamMapTitle, fntszMapTitle)

                ' Width and Height are converted implicitly from text. Failure lands in the catch
                ' below.
                pbMap.Size = New Size(headernode.Attributes("Width").InnerText, headernode.Attributes("Height").InnerText)

            End If

        Catch ex As Exception

            MsgBox("Failed loading map info from map file.", MsgBoxStyle.Critical, "Zenvitra")
            Return False

        End Try

        WaitingDialog.progress = 4
        Try

            ' Icons go into devinmap by their order in the file, not by their ID attribute.
            ' SaveMapFile writes only non-empty slots, with ID set to the slot index, so saved
            ' slots 0 and 5 reload into slots 0 and 1 while their ID fields keep 0 and 5.
            Dim iconnodes As XmlNodeList = xmlMapDoc.SelectNodes("//Map/Icons/Icon")

            If iconnodes.Count > 0 Then
                Dim i As Integer = 0
                For Each eachicon As XmlNode In iconnodes
                    If Not eachicon Is Nothing Then
                        devinmap(i).ID = eachicon.Attributes("ID").InnerText
                        devinmap(i).Type = eachicon.Attributes("Type").InnerText
                        devinmap(i).VnetdevID = eachicon.Attributes("VnetdevID").InnerText
                        ' Type is used as an index into arrDevsInLib, so it must be a valid
                        ' library index.
                        devinmap(i).Image = arrDevsInLib(devinmap(i).Type)
                        devinmap(i).Name = eachicon.Attributes("Name").InnerText
                        devinmap(i).TopLabel = eachicon.Attributes("TopLabel").InnerText
                        devinmap(i).SubLabel = eachicon.Attributes("SubLabel").InnerText
                        ' Location is split at the first comma. "120,45" has its comma at index 3,
                        ' giving X "120" and Y "45". A value with no comma gives IndexOf -1,
                        ' Substring throws, and the load is aborted.
                        intSpaceDelimiter = eachicon.Attributes("Location").InnerText.IndexOf(",")
                        devinmap(i).Pos = New Point(eachicon.Attributes("Location").InnerText.Substring(0, intSpaceDelimiter), _
                                                       eachicon.Attributes("Location").InnerText.Substring(intSpaceDelimiter + 1))
                        devinmap(i).Size = arrDevsInLib(eachicon.Attributes("Type").InnerText).Size
                        intSpaceDelimiter = eachicon.Attributes("Size").InnerText.IndexOf(",")
                        devinmap(i).Size = New Size(eachicon.Attributes("Size").InnerText.Substring(0, intSpaceDelimiter), _
                                                       eachicon.Attributes("Size").InnerText.Substring(intSpaceDelimiter + 1))
                        intSpaceDelimiter = eachicon.Attributes("Center").InnerText.IndexOf(",")
                        devinmap(i).PosCenter = New Point(eachicon.Attributes("Center").InnerText.Substring(0, intSpaceDelimiter), _
                                                       eachicon.Attributes("Center").InnerText.Substring(intSpaceDelimiter + 1))
                        ' Routers and switches are made again with their saved ID; PCs below.
                        If devinmap(i).Type < 2 Then AddVirtualDevice(devinmap(i).Type, i, devinmap(i).VnetdevID, devinmap(i).Name)
                    End If
                    i += 1
                Next

            End If

        Catch ex As Exception

            MsgBox("Failed loading Icons info from map file.", MsgBoxStyle.Critical, "Zenvitra")
            Return False

        End Try

        WaitingDialog.progress = 6

        Try
            ' A failure in this step clears every connection but does not return, so the load goes
            ' on with devices and no connections.
            Dim connodes As XmlNodeList = xmlMapDoc.SelectNodes("//Map/Connections/Connection")

            If connodes.Count > 0 Then
                For Each eachconn As XmlNode In connodes

                    xRow = connDS.Connections.NewConnectionsRow
                    With xRow
                        .connID = eachconn.Attributes("ID").InnerText
                        .ConnStyle = eachconn.Attributes("ConnStyle").InnerText
                        ' An empty ConnWidth falls back to 2. The attribute itself must still
                        ' exist, or the lookup throws.
                        If Not String.IsNullOrEmpty(eachconn.Attributes("ConnWidth").InnerText) Then
                            .ConnWidth = eachconn.Attributes("ConnWidth").InnerText
                        Else
                            .ConnWidth = 2
                        End If
                        .ConnColorR = eachconn.Attributes("ConnColorR").InnerText
                        .ConnColorG = eachconn.Attributes("ConnColorG").InnerText
                        .ConnColorB = eachconn.Attributes("ConnColorB").InnerText
                        .Name = eachconn.Attributes("Name").InnerText
                        .iconIDa = eachconn.Attributes("iconIDa").InnerText
                        .connPosaX = eachconn.Attributes("connPosaX").InnerText
                        .connPosaY = eachconn.Attributes("connPosaY").InnerText
                        .iconIDb = eachconn.Attributes("iconIDb").InnerText
                        .connPosbX = eachconn.Attributes("connPosbX").InnerText
                        .connPosbY = eachconn.Attributes("connPosbY").InnerText
                        .ConnNR = eachconn.Attributes("ConnNR").InnerText
                        .Rotangle = eachconn.Attributes("Rotangle").InnerText
                        .porta = eachconn.Attributes("porta").InnerText
                        .portb = eachconn.Attributes("portb").InnerText
                        ' XML attribute names are case-sensitive. The file uses "portalabel" and
                        ' "portblabel", which must match what SaveMapFile writes, not the column
                        ' names.
                        .portaLabel = eachconn.Attributes("portalabel").InnerText
                        .portbLabel = eachconn.Attributes("portblabel").InnerText
                        .CenterX = eachconn.Attributes("CenterX").InnerText
                        .CenterY = eachconn.Attributes("CenterY").InnerText
                        .Status = eachconn.Attributes("Status").InnerText
                    End With
                    connDS.Connections.AddConnectionsRow(xRow)
                Next
            End If

        Catch ex As Exception
            connDS.Clear()
            ' AcceptChanges after Clear leaves the table with no pending row changes.
            connDS.AcceptChanges()
            MsgBox("Failed loading Connections info from map file.", MsgBoxStyle.Critical, "Zenvitra")
        End Try

        WaitingDialog.progress = 8

        Try

            ' The icon ID and hostname come from the icons loaded in the previous step, so icons
            ' must be loaded before PCs. The hostname attribute only feeds the error text; the IP
            ' settings are read back.
            Dim xpath As String = "//Map/Devices/PCs/PC"

            Dim pctags As XmlNodeList = xmlMapDoc.SelectNodes(xpath)

            If pctags.Count > 0 Then
                Dim ID, iconid, devtype As Integer
                Dim hostname As String
                For Each eachpc As XmlNode In pctags
                    ID = eachpc.Attributes("ID").InnerText
                    ' PCs are always looked up as device type 2.
                    devtype = 2
                    iconid = getIconinMapID(ID, devtype)
                    hostname = getIconinMapName(ID, devtype)
                    ' Success falls through. Failure throws into the catch below, which aborts the
                    ' whole load.
                    If AddVirtualDevice(devtype, iconid, ID, hostname) Then
                        pc(ID).ip = eachpc.Attributes("ipaddress").InnerText
                        pc(ID).ipmask = eachpc.Attributes("ipmask").InnerText
                        pc(ID).ipgateway = eachpc.Attributes("ipgateway").InnerText
                    Else
                        Dim exx As New Exception("Failed adding virtual device for PC" & eachpc.Attributes("ID").InnerText & " - " & eachpc.Attributes("hostname").InnerText)
                        Throw exx
                    End If
                Next
            End If

        Catch ex As Exception

            MsgBox("Failed loading Devices info from map file.", MsgBoxStyle.Critical, "Zenvitra")
            Return False

        End Try

        CheckPCsConnected()
        WaitingDialog.progress = 9

        WaitingDialog.progress = 10

        Return True
    End Function 'loads the contents of a map file
    Private Function SaveMapFile(ByVal filename As String) As Boolean

        ' This local shadows the xmlMapDoc field, so saving builds a fresh document and leaves the
        ' loaded one untouched.
        Dim xmlMapDoc As New XmlDocument

        Dim mapDecl As XmlDeclaration = xmlMapDoc.CreateXmlDeclaration( _
        "1.0", "ISO-8859-1", "yes")

        Dim mapCmt1 As XmlComment = xmlMapDoc.CreateComment("Mapmaker.example Zenvitra Map File")
        Dim mapCmt2 As XmlComment = xmlMapDoc.CreateComment("The contents of this file is automatically generated and should not be manually altered")

        Dim tagMap As XmlElement = xmlMapDoc.CreateElement("Map")

        ' DocumentElement is still Nothing here, and InsertBefore with Nothing appends. The
        ' declaration and both comments therefore land in this order ahead of the root appended
        ' below.
        xmlMapDoc.InsertBefore(mapDecl, xmlMapDoc.DocumentElement)
        xmlMapDoc.InsertBefore(mapCmt1, xmlMapDoc.DocumentElement)

        xmlMapDoc.InsertBefore(mapCmt2, xmlMapDoc.DocumentElement)

        'The whole map file will be based on this root node
        xmlMapDoc.AppendChild(tagMap)

        'And here goes the information of the map
        Dim nodeMapInfo As XmlNode = xmlMapDoc.CreateElement("Mapinfo")

        ' LoadMap never reads Filename back.
        Dim nodeAttrib_Filename As XmlAttribute = xmlMapDoc.CreateAttribute("Filename")
        Dim nodeAttrib_Title As XmlAttribute = xmlMapDoc.CreateAttribute("Title")
        Dim nodeAttrib_TitleFont As XmlAttribute = xmlMapDoc.CreateAttribute("TitleFont")
        Dim nodeAttrib_TitleFontSize As XmlAttribute = xmlMapDoc.CreateAttribute("TitleFontSize")
        Dim nodeAttrib_Descr As XmlAttribute = xmlMapDoc.CreateAttribute("Description")
        Dim nodeAttrib_Version As XmlAttribute = xmlMapDoc.CreateAttribute("Version")
        Dim nodeAttrib_Author As XmlAttribute = xmlMapDoc.CreateAttribute("Author")
        Dim nodeAttrib_Width As XmlAttribute = xmlMapDoc.CreateAttribute("Width")
        Dim nodeAttrib_Height As XmlAttribute = xmlMapDoc.CreateAttribute("Height")



        nodeAttrib_Filename.InnerText = filename
        ' Title is saved from strNewDocName, which LoadMap fills from Title, so the name survives
        ' a load and save round trip.
        nodeAttrib_Title.InnerText = strNewDocName
        nodeAttrib_TitleFont.InnerText = fntfamMapTitle
        nodeAttrib_TitleFontSize.InnerText = fntszMapTitle
        nodeAttrib_Descr.InnerText = strMapDescr
        ' The running version is always written, not strMapVer, so re-saving an older map stamps
        ' it with the current version.
        nodeAttrib_Version.InnerText = ZenvitraVersion.ToString
        nodeAttrib_Author.InnerText = strMapAuthor
        nodeAttrib_Width.InnerText = pbMap.Size.Width
        nodeAttrib_Height.InnerText = pbMap.Size.Height

        nodeMapInfo.Attributes.Append(nodeAttrib_Filename)
        nodeMapInfo.Attributes.Append(nodeAttrib_Title)
        nodeMapInfo.Attributes.Append(nodeAttrib_TitleFont)
        nodeMapInfo.Attributes.Append(nodeAttrib_TitleFontSize)
        nodeMapInfo.Attributes.Append(nodeAttrib_Descr)
        nodeMapInfo.Attributes.Append(nodeAttrib_Version)
        nodeMapInfo.Attributes.Append(nodeAttrib_Author)
        nodeMapInfo.Attributes.Append(nodeAttrib_Width)
        nodeMapInfo.Attributes.Append(nodeAttrib_Height)

        tagMap.AppendChild(nodeMapInfo)
        '-------------------------------------------------------------------------------
        'NEXT we need the DEVICES

        'And here goes the information of the map
        nodeMapInfo = xmlMapDoc.CreateElement("Icons")

        Dim nodeAttrib_ID As XmlAttribute
        Dim nodeAttrib_Type As XmlAttribute

        Dim nodeDevice As XmlNode

        ' The 32 device slots match ClearMap. A slot with ID -1 is empty and is skipped.
        For i As Integer = 0 To 31
            If Not devinmap(i).ID = -1 Then
                nodeDevice = xmlMapDoc.CreateElement("Icon")
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("ID")
                ' The slot index is stored as the ID, not devinmap(i).ID.
                nodeAttrib_ID.InnerText = i
                nodeDevice.Attributes.Append(nodeAttrib_ID)
                nodeAttrib_Type = xmlMapDoc.CreateAttribute("Type")
                nodeAttrib_Type.InnerText = devinmap(i).Type
                nodeDevice.Attributes.Append(nodeAttrib_Type)
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("VnetdevID")
                nodeAttrib_ID.InnerText = devinmap(i).VnetdevID
                nodeDevice.Attributes.Append(nodeAttrib_ID)
                nodeAttrib_Type = xmlMapDoc.CreateAttribute("Name")
                nodeAttrib_Type.InnerText = devinmap(i).Name
                nodeDevice.Attributes.Append(nodeAttrib_Type)
                nodeAttrib_Type = xmlMapDoc.CreateAttribute("TopLabel")
                nodeAttrib_Type.InnerText = devinmap(i).TopLabel
                nodeDevice.Attributes.Append(nodeAttrib_Type)
                nodeAttrib_Type = xmlMapDoc.CreateAttribute("SubLabel")
                nodeAttrib_Type.InnerText = devinmap(i).SubLabel
                nodeDevice.Attributes.Append(nodeAttrib_Type)
                nodeAttrib_Type = xmlMapDoc.CreateAttribute("Location")
                ' The "x,y" format must match the comma split in LoadMap.
                nodeAttrib_Type.InnerText = devinmap(i).Pos.X & "," & devinmap(i).Pos.Y
                nodeDevice.Attributes.Append(nodeAttrib_Type)
                nodeAttrib_Type = xmlMapDoc.CreateAttribute("Size")
                nodeAttrib_Type.InnerText = devinmap(i).Size.Width & "," & devinmap(i).Size.Height
                nodeDevice.Attributes.Append(nodeAttrib_Type)
                nodeAttrib_Type = xmlMapDoc.CreateAttribute("Center")
                nodeAttrib_Type.InnerText = devinmap(i).PosCenter.X & "," & devinmap(i).PosCenter.Y
                nodeDevice.Attributes.Append(nodeAttrib_Type)

                nodeMapInfo.AppendChild(nodeDevice)
            End If
        Next

        tagMap.AppendChild(nodeMapInfo)

        'Now we have all the devices.....let's go see the connections

        nodeMapInfo = xmlMapDoc.CreateElement("Connections")


        Dim nodeConnection As XmlNode

        For i As Integer = 0 To connDS.Connections.Count - 1
            xRow = connDS.Connections.Rows(i)
            nodeConnection = xmlMapDoc.CreateElement("Connection")
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("ID")
            nodeAttrib_ID.InnerText = xRow.connID
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("ConnStyle")
            nodeAttrib_ID.InnerText = xRow.ConnStyle
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("ConnWidth")
            nodeAttrib_ID.InnerText = xRow.ConnWidth
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("ConnColorR")
            nodeAttrib_ID.InnerText = xRow.ConnColorR
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("ConnColorG")
            nodeAttrib_ID.InnerText = xRow.ConnColorG
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("ConnColorB")
            nodeAttrib_ID.InnerText = xRow.ConnColorB
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("Name")
            nodeAttrib_ID.InnerText = xRow.Name
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("iconIDa")
            nodeAttrib_ID.InnerText = xRow.iconIDa
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("connPosaX")
            nodeAttrib_ID.InnerText = xRow.connPosaX
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("connPosaY")
            nodeAttrib_ID.InnerText = xRow.connPosaY
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("iconIDb")
            nodeAttrib_ID.InnerText = xRow.iconIDb
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("connPosbX")
            nodeAttrib_ID.InnerText = xRow.connPosbX
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("connPosbY")
            nodeAttrib_ID.InnerText = xRow.connPosbY
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("ConnNR")
            nodeAttrib_ID.InnerText = xRow.ConnNR
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("Rotangle")
            nodeAttrib_ID.InnerText = xRow.Rotangle
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("porta")
            nodeAttrib_ID.InnerText = xRow.porta
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("portb")
            nodeAttrib_ID.InnerText = xRow.portb
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("portalabel")
            nodeAttrib_ID.InnerText = xRow.portaLabel
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("portblabel")
            nodeAttrib_ID.InnerText = xRow.portbLabel
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("CenterX")
            nodeAttrib_ID.InnerText = xRow.CenterX
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("CenterY")
            nodeAttrib_ID.InnerText = xRow.CenterY
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeAttrib_ID = xmlMapDoc.CreateAttribute("Status")
            nodeAttrib_ID.InnerText = xRow.Status
            nodeConnection.Attributes.Append(nodeAttrib_ID)
            nodeMapInfo.AppendChild(nodeConnection)
        Next

        tagMap.AppendChild(nodeMapInfo)

        'And now the PCs
        nodeMapInfo = xmlMapDoc.CreateElement("Devices")
        Dim nodepcs As XmlNode = xmlMapDoc.CreateElement("PCs")

        Dim nodePC As XmlNode

        ' The 25 PC slots match ClearMap. Nothing marks a free slot.
        For i As Integer = 0 To 24
            If Not pc(i) Is Nothing Then
                nodePC = xmlMapDoc.CreateElement("PC")
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("ID")
                nodeAttrib_ID.InnerText = pc(i).ID
                nodePC.Attributes.Append(nodeAttrib_ID)
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("hostname")
                nodeAttrib_ID.InnerText = pc(i).hostname
                nodePC.Attributes.Append(nodeAttrib_ID)
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("ipaddress")
                nodeAttrib_ID.InnerText = pc(i).ip
                nodePC.Attributes.Append(nodeAttrib_ID)
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("ipmask")
                nodeAttrib_ID.InnerText = pc(i).ipmask
                nodePC.Attributes.Append(nodeAttrib_ID)
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("ipgateway")
                nodeAttrib_ID.InnerText = pc(i).ipgateway
                nodePC.Attributes.Append(nodeAttrib_ID)
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("connected")
                nodeAttrib_ID.InnerText = pc(i).connected
                nodePC.Attributes.Append(nodeAttrib_ID)
                nodeAttrib_ID = xmlMapDoc.CreateAttribute("inmap")
                nodeAttrib_ID.InnerText = pc(i).inmap
                nodePC.Attributes.Append(nodeAttrib_ID)
                nodepcs.AppendChild(nodePC)
            End If
        Next

        nodeMapInfo.AppendChild(nodepcs)

        tagMap.AppendChild(nodeMapInfo)

        ' The temporary XML goes next to the target with the same base name. "C:\Maps\Office.vnm"
        ' gives "C:\Maps\Office.xml", so an existing file of that name is overwritten and then
        ' deleted.
        Dim xmlDocFilename As String = Path.GetDirectoryName(filename) & "\" & Path.GetFileNameWithoutExtension(filename) & ".xml"

        ' The archive name is rebuilt from the XML name, so any extension typed by the user
        ' becomes .vnm. "Office.map" ends up as "Office.vnm".
        filename = Path.GetDirectoryName(xmlDocFilename) & "\" & Path.GetFileNameWithoutExtension(xmlDocFilename) & ".vnm"
        Try
            xmlMapDoc.Save(xmlDocFilename)
            ' The entry is added under the XML file's own name, which is the name LoadMap asks
            ' for.
            If SharpZipLibGPLShim.SharpZipLib.CreateZIPArchiveFile(filename, Path.GetDirectoryName(filename), Path.GetFileName(xmlDocFilename), "<zip-password>", False, True) Then
                If System.IO.File.Exists(xmlDocFilename) Then
                    System.IO.File.Delete(xmlDocFilename)
                End If
                Return True
            Else
                If System.IO.File.Exists(xmlDocFilename) Then
                    System.IO.File.Delete(xmlDocFilename)
                End If
                Return False
            End If
        Catch ex As Exception
            If System.IO.File.Exists(xmlDocFilename) Then
                System.IO.File.Delete(xmlDocFilename)
            End If
            Return False
        Finally
            ' Finally runs on every path, including after the Return statements above, so the
            ' temporary XML never outlives this call.
            If System.IO.File.Exists(xmlDocFilename) Then
                System.IO.File.Delete(xmlDocFilename)
            End If
        End Try

    End Function 'saves the contents to a map file

    Private Sub SaveMap(Optional ByVal saveas As Boolean = False)
        SaveFileDialog1.Title = "Save Network Map"
        SaveFileDialog1.InitialDirectory = My.Settings.MyVirtualNetworksPath
        ' The map name is the suggested file name. DefaultExt adds .vnm when the user types none.
        SaveFileDialog1.FileName = strNewDocName
        SaveFileDialog1.DefaultExt = "vnm"
        SaveFileDialog1.Filter = "Virtual Network Map (*.vnm)|*.vnm"

        Dim mapDataSet As New MapFile

        If saveas = False And My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CurrentDirectory & "\" & SaveFileDialog1.FileName & ".vnm") Then

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If SaveMapFile(SaveFileDialog1.FileName) Then ChangeSaveState(True) Else MsgBox("Failed saving map file.", MsgBoxStyle.Critical, "Zenvitra")
            Else

            End If
        Else

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If SaveMapFile(SaveFileDialog1.FileName) Then ChangeSaveState(True) Else MsgBox("Failed saving map file.", MsgBoxStyle.Critical, "Zenvitra")
            Else

            End If
        End If
    End Sub 'this sub just ensures that the save menu option will keep the same filename as the name of the file

    Private Sub NewMap()
        'Let's First get the dimenstions of the map
        If DialogNew.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The map is cleared only after OK. Cancelling the dialog leaves the current map as it
            ' is.
            ClearMap()
            'This one is used for storing the size of the new doc and it's translated to pixels

            pbMap.Size = sizeNewDoc

            panMap.Size = New Size(sizeNewDoc.Width, sizeNewDoc.Height)
            panMap.Visible = True

            ' The picture box is reparented into the panel sized above, so it shows at the new
            ' map's size.
            pbMap.Parent = panMap
            pbMap.Visible = True

            ' A new map starts marked as unsaved.
            ChangeSaveState(False)

            AllocateBitmap(sizeNewDoc.Width, sizeNewDoc.Height)
        End If
    End Sub 'fires off the new dialog and clears the workspace w/o any message displayed for now

    Public Sub ClearMap()
        ' There are 32 device slots, 0 to 31, each replaced with a new DevinMap, the range
        ' SaveMapFile iterates.
        For intclear As Integer = 0 To 31
            devinmap(intclear) = Nothing
            devinmap(intclear) = New DevinMap
        Next

        ' There are 25 PC slots, 0 to 24, the range SaveMapFile iterates.
        For intPC As Integer = 0 To 24
            If Not pc(intPC) Is Nothing Then
                pc(intPC) = Nothing
            End If
        Next
        Array.Clear(router, 0, router.Length)
        Array.Clear(switch, 0, switch.Length)

        connDS.Clear()
        ' AcceptChanges leaves no pending deletions from the clear.
        connDS.AcceptChanges()

        selDevInMap = -1
        ToolStripMenuItem3.Enabled = False

        strMapTitle = strNewDocName
        strMapDescr = Nothing
        strMapVer = ZenvitraVersion.ToString
        strMapAuthor = Nothing
        strMapCompany = Nothing

        ' All map fonts derive from this family: title 14, icon names 9 bold, connection names and
        ' ports 8.
        fntfamMapTitle = "Arial"
        fntszMapTitle = 14
        fntMapTitle = New Font(fntfamMapTitle, fntszMapTitle)

        fntIconsTitle = New Font(fntfamMapTitle, 9, FontStyle.Bold)
        fntConnsTitle = New Font(fntfamMapTitle, 8)
        fntPorts = New Font(fntfamMapTitle, 8)

        colMapColor = Color.White
        pbMap.BackColor = colMapColor

        selDevInMap = -1

        ToolStripMenuItem3.Enabled = False
        ' Each map starts with an empty traffic log.
        _dtTrafficLog = New dtTrafficLogDataTable
        pbMap.Invalidate()
    End Sub 'clears all the objects in the map window

    Function isLowerMAC(ByVal currentMAC As String, ByVal otherMac As String) As Boolean
        ' Only dots are stripped. "0011.2233.4455" becomes hex 001122334455. Any other separator
        ' or non-hex character makes the conversion throw. A 48-bit address fits in Long.
        Dim intcurMAC As Long = Convert.ToInt64(currentMAC.Replace(".", ""), 16)
        Dim intOtherMAC As Long = Convert.ToInt64(otherMac.Replace(".", ""), 16)

        ' True only when otherMac is strictly lower. Equal addresses give False.
        If intOtherMAC < intcurMAC Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub tsmiConfig2Clipboard_Click(ByVal sender As Object, ByVal e As EventArgs)
        If selDevInMap > -1 Then 'if there is a device selected
            Select Case devinmap(selDevInMap).Type
                Case 0 'for routers
                Case devType.Switch 'for switches
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Device types in the order of the icon library, the devinmap Type codes.
    ''' </summary>
    Public Enum devType
        Router
        Switch
        PC
        Server
        Firewall
        Laptop
        Cloud
        Hub
        L3Switch
        Wireless
        IPPhone
        Unknown
        CableModem
        Lock
        Key
        Alice
        Bob
        Linker
        Zone
    End Enum

    ''' <summary>
    ''' A device's queue of received frames: Add appends, the traffic timer takes Item(0) and then
    ''' RemoveAt(0).
    ''' </summary>
    Public Class FrameBucketCollection
        Inherits List(Of FramePacket)
    End Class

    ''' <summary>
    ''' The far end of a port, as GetNeighbor returns it. All fields start at -1, "no neighbour".
    ''' </summary>
    Public Class NeigborInfo
        Public iconID As Integer = -1
        Public portID As String = "-1"
        Public devtype As Integer = -1
        Public devID As Integer = -1
    End Class

    Function GetNeighbor(Optional ByVal iconID As Integer = -1, Optional ByVal portName As String = "-1", _
                         Optional ByVal devType As Integer = -1, Optional ByVal thisDevID As Integer = -1) As NeigborInfo
        ' Long interface names are shortened to match stored port names. "FastEthernet0/1" becomes
        ' "Fa0/1".
        portName = portName.Replace("FastEthernet", "Fa")
        Dim neigbor As New Form1.NeigborInfo
        ' Only the device-ID form is handled. A call that passes iconID, or leaves out type,
        ' device or port, returns the NeigborInfo as first created.
        If iconID = -1 And devType > -1 And thisDevID > -1 And Not portName = "-1" Then
            ' Connections refer to icons, so the device ID is translated to its icon ID first.
            Dim _thisIconID As Integer = getIconinMapID(thisDevID, devType)

            ' Each connection has ends a and b. A match on either end returns the opposite end.
            For Each tRow As DataRow In connDS.Connections
                If tRow.Item("iconIDa") = _thisIconID Then
                    ' The first row matching both icon and port wins. A row on the same icon with
                    ' another port sets -1 and the search goes on.
                    If tRow.Item("porta") = portName Then
                        neigbor.iconID = CType(tRow.Item("iconIDb"), Integer)
                        neigbor.portID = CType(tRow.Item("portb"), String)
                        Exit For
                    Else
                        neigbor.iconID = -1
                        neigbor.portID = -1
                    End If
                ElseIf tRow.Item("iconIDb") = _thisIconID Then
                    If tRow.Item("portb") = portName Then
                        neigbor.iconID = CType(tRow.Item("iconIDa"), Integer)
                        neigbor.portID = CType(tRow.Item("porta"), String)
                        Exit For
                    Else
                        neigbor.iconID = -1
                        neigbor.portID = -1
                    End If
                End If
            Next
            ' Setting all four fields to -1 means no connection was found on that port.
            If neigbor.iconID < 0 Then
                neigbor.iconID = -1
                neigbor.portID = -1
                neigbor.devtype = -1
                neigbor.devID = -1
            Else
                ' Device ID and type are read from the icon slot at the far end.
                neigbor.devID = devinmap(neigbor.iconID).VnetdevID
                neigbor.devtype = devinmap(neigbor.iconID).Type
            End If
        End If
        Return neigbor
    End Function

    Public Sub DockConsole(ByVal consType As String, ByVal devID As Integer, ByVal termID As Integer)

    End Sub
    Public Sub UnDockConsole(ByVal consType As String, ByVal devID As Integer, ByVal termID As Integer)

    End Sub


End Class
