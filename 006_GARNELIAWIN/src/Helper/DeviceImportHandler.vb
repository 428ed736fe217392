' Imports a device configuration XML file into the database in three phases: masters, then slaves
' with their tier states, then control rules. ImportFile loads the whole document and runs every
' validator before anything is saved. The master phase fills a map from file master ids to saved
' database ids, and the slave phase needs that map to resolve each slave's masterid, so the order
' of the phases cannot change. Slave state definitions and state references are first turned into
' private entry lists and then joined by their file ids. Failures are caught at the top and
' returned in an ImportResult instead of being thrown.
Imports System.Xml.Schema
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.Extensions
Imports GARNELIA.WIN.XmlDeviceImport
Imports GARNELIA.WIN.MySqlConnector
Imports System.Data.Common
Imports GARNELIA.WIN.Helper

Namespace Helper
    Public Class DeviceImportHandler
        ''' <summary>
        ''' Holds one slaveState node in memory. OldStateId is the id used inside the file and is
        ''' matched only against StateRefImportEntry.OldStateId; it is not a database id.
        ''' </summary>
        Private Class StateImportEntry
            Public Property OldStateId As Integer
            Public Property Name As String
            Public Property Color As String
            Public Property InternalState As SlaveStateInternalState
            Public Property DefProductive As ProductiveState
        End Class

        ''' <summary>
        ''' Holds one slaveStateRef node. It links a file slave id and a tier position to a state
        ''' definition, and carries its own color, blink and productive values for that tier.
        ''' </summary>
        Private Class StateRefImportEntry
            Public Property OldSlaveId As Integer
            Public Property Pos As Integer
            Public Property OldStateId As Integer
            Public Property Color As String
            Public Property Blink As Integer
            Public Property Productive As ProductiveState
        End Class

        Private Delegate Function TryStringToTypeConverter(Of TAttr)(stringValue As String, ByRef outValue As TAttr) As Boolean

        ''' <summary>
        ''' This is an index into SupportedXmlImportFileVersions, not a version string. A file whose
        ''' version sits at a lower index is checked with the legacy master validator.
        ''' </summary>
        Private Const XML_VERSION_1_4_INDEX As Integer = 4

        ''' <summary>
        ''' ImportSuccessfull becomes True only if loading, validation and all three import phases
        ''' finish. Any caught exception leaves it False, stores the exception in Error and logs it.
        ''' </summary>
        Public Function ImportFile(filename As String) As ImportResult
            Dim importContainer As XElement = Nothing
            Dim importResult As New ImportResult()

            ' Maps each master id from the file to the id of the saved database row.
            ' ImportMasterDevices fills it and ImportSlaveDevices reads it.
            Dim masterIdMappingDictionary As New Dictionary(Of Integer, Integer)

            Try
                importContainer = GetRootImportNodeFromFile(filename)

                ImportMasterDevices(importContainer, importResult, masterIdMappingDictionary)
                ImportSlaveDevices(importContainer, masterIdMappingDictionary)
                ImportRules(importContainer, importResult)

                importResult.ImportSuccessfull = True
                importResult.Error = Nothing
            Catch ex As Exception When Not Util.IsThreadAbortException(ex)
                importResult.ImportSuccessfull = False
                importResult.Error = ex
                Log.Error(Translate._C("Fehler während des Geräteimportes."), ex)
            End Try

            Return importResult
        End Function

        ''' <exception cref="ValidationException"></exception>
        Private Function GetRootImportNodeFromFile(filename As String) As XElement
            ' A load failure is wrapped in ValidationException, so the caller sees one exception
            ' type for files that cannot be read, have the wrong root, lack a version or have an
            ' unsupported version.
            Dim doc As New XDocument
            Dim rootNode As XElement = Nothing
            Dim xmlApiVersion As Integer = 0

            Try
                doc = XDocument.Load(filename)
            Catch ex As Exception
                rootNode = Nothing
                Throw New ValidationException(ex.Message, ex)
            End Try

            rootNode = doc.Element(Translate._C("devices"))

            If rootNode Is Nothing Then
                Throw New ValidationException(Translate._C("Die Datei hat keinen gültigen Aufbau, das XML-Stammelement 'devices' wurde nicht gefunden."))
            End If

            If rootNode.Attribute(Translate._C("version")) Is Nothing Then
                rootNode = Nothing
                Throw New ValidationException(Translate._C("Die Datei beinhaltet keine Versionsangabe."))
            End If

            ' The version attribute must match an entry of SupportedXmlImportFileVersions exactly
            ' as a string.
            If Not Configuration.XmlDeviceImport.SupportedXmlImportFileVersions.Contains(rootNode.Attribute(Translate._C("version")).Value) Then
                rootNode = Nothing
                Throw New ValidationException(Translate._C("Die Version, mit der die Datei erstellt wurde, wird nicht unterstützt."))
            End If

            ' The position in the supported list serves as the API version, so the order of that
            ' list decides which validator is used. For example, a version found at index 3 gives
            ' 3 < 4 and selects the legacy master validator.
            xmlApiVersion = Configuration.XmlDeviceImport.SupportedXmlImportFileVersions.IndexOf(rootNode.Attribute(Translate._C("version")).Value)

            ValidateFileContent(rootNode, xmlApiVersion)

            Return rootNode
        End Function

        ''' <summary>
        ''' Only the master validator depends on the file version. The slave, state, state-ref and
        ''' rule validators are the same for every supported version, and each one receives the
        ''' whole root element.
        ''' </summary>
        Private Sub ValidateFileContent(rootNode As XElement, xmlApiVersion As Integer)
            Dim slaveValidator As New SlaveXmlValidator
            Dim slaveStateValidator As New SlaveStateXmlValidator
            Dim slaveStateRefValidator As New SlaveStateRefXmlValidator
            Dim ruleValidator As New RulesXmlValidator

            Dim masterValidator As IXmlValidator

            If xmlApiVersion < XML_VERSION_1_4_INDEX Then
                masterValidator = New MasterXmlValidatorLegacy
            Else
                masterValidator = New MasterXmlValidator
            End If

            masterValidator.Validate(rootNode)
            slaveValidator.Validate(rootNode)
            slaveStateValidator.Validate(rootNode)
            slaveStateRefValidator.Validate(rootNode)
            ruleValidator.Validate(rootNode)
        End Sub

        ''' <exception cref="ArgumentNullException">Will be thrown if <paramref name="rootNode"/> is nothing</exception>
        Private Sub ImportMasterDevices(rootNode As XElement, importResult As ImportResult, masterIdMappingDictionary As Dictionary(Of Integer, Integer))
            ' Set when any imported master of type GATEWAY still has a blank ConnectPW. Only one
            ' warning is added after the loop, however many masters match.
            Dim isRS485MasterMissingConfig As Boolean = False

            If rootNode Is Nothing Then
                Throw New ArgumentNullException(NameOf(rootNode))
            End If

            Dim masterDevices = rootNode.Elements(Translate._C("master"))

            For Each masterXmlNode In masterDevices
                Dim configNode As XElement
                Dim masterDevice As MasterDevice = Nothing
                Dim newMaster As Boolean = False

                ' The master is looked up by MAC id. MasterNotFoundException is ignored, so both a
                ' thrown not-found and a Nothing result lead to creating a new master below.
                Try
                    masterDevice = gService.GetMasterInfoByMacId(masterXmlNode.Attribute(Translate._C("macid")).Value)
                Catch ex As MasterNotFoundException
                    ' DO NOTHING
                End Try

                ' New masters start without network settings or a connect password, and the
                ' ethernet block below may fill the network fields. Existing masters keep their
                ' stored password, so the gateway warning appears only when none is stored yet.
                If masterDevice Is Nothing Then
                    masterDevice = New MasterDevice
                    masterDevice.MacId = masterXmlNode.Attribute(Translate._C("macid")).Value
                    masterDevice.TcpPort = 0
                    masterDevice.ConnectPW = ""

                    masterDevice.UseDHCP = False
                    masterDevice.Hostname = ""
                    masterDevice.IPAddress = ""
                    newMaster = True
                End If

                ' The type and fwrevision attributes are optional and fall back to
                ' FieldDefinitions defaults when missing. A non-numeric value makes CByte or
                ' CUShort throw, and ImportFile reports that as a failed import.
                masterDevice.DeviceType = CByte(If(masterXmlNode.Attribute(Translate._C("type"))?.Value, FieldDefinitions.MasterDeviceTypeDefaultValue))
                masterDevice.Name = gService.GetNewMasterName(masterDevice.DeviceType, masterXmlNode.Attribute(Translate._C("name")).Value, masterDevice.MacId)

                masterDevice.ChannelNo = masterXmlNode.Attribute(Translate._C("channelno")).Value
                masterDevice.ReplacementOrdered = False
                masterDevice.FWRevision = CUShort(If(masterXmlNode.Attribute(Translate._C("fwrevision"))?.Value, FieldDefinitions.MasterFwRevisionDefaultValue))

                'ethernet
                configNode = masterXmlNode.Element(Translate._C("ethernetMasterConfig"))
                ' This block runs only when an ethernetMasterConfig element exists. All four
                ' attributes are then read, and CBool and CInt conversions throw on values that do
                ' not parse.
                If configNode IsNot Nothing Then
                    masterDevice.UseDHCP = CBool(configNode.Attribute(Translate._C("usedhcp")).Value)
                    masterDevice.Hostname = configNode.Attribute(Translate._C("hostname")).Value
                    masterDevice.TcpPort = CInt(configNode.Attribute(Translate._C("tcpport")).Value)
                    masterDevice.IPAddress = configNode.Attribute(Translate._C("ipaddress")).Value
                End If

                If masterDevice.ConnectPW = "" AndAlso masterDevice.DeviceType = DeviceTypeEnum.GATEWAY Then
                    isRS485MasterMissingConfig = True
                End If

                ' The returned device replaces the local one because its Id is what goes into the
                ' mapping. If the file repeats a master id, Dictionary.Add throws after that
                ' master has already been saved.
                masterDevice = gService.SaveMasterDevice(masterDevice, newMaster)
                masterIdMappingDictionary.Add(CInt(masterXmlNode.Attribute(Translate._C("id")).Value), CInt(masterDevice.Id))
                ' The master configuration cache is reloaded after every single save, inside the
                ' loop.
                gService.CacheReloadMasterConfig()
            Next

            If isRS485MasterMissingConfig Then
                importResult.Warnings.Add(Translate._T("Es wurde eine Konfiguration für einen neuen %ethernetmaster% importiert." & vbCrLf &
                                                       "Um eine Verbindung mit dem Gerät herzustellen, führen Sie bitte die Inbetriebnahme mit diesem Gerät durch."))
            End If
        End Sub

        ''' <summary>
        ''' Builds every SaveDeviceInfo first and only then saves them. After that it writes
        ''' unreferenced Normal state definitions as new states and pushes the Off and
        ''' ConnectionError definitions into the client settings.
        ''' </summary>
        Private Sub ImportSlaveDevices(rootNode As XElement, masterIdMappingDictionary As Dictionary(Of Integer, Integer))
            Dim slaveDevices As IEnumerable(Of XElement)
            Dim saveDeviceList As New List(Of SaveDeviceInfo)

            slaveDevices = rootNode.Elements(Translate._C("slave"))

            'xml Version 1.4
            Dim statesDefinitionNodeList As IEnumerable(Of XElement) = rootNode.Elements(Translate._C("slaveState"))
            Dim statesRefNodeList As IEnumerable(Of XElement) = rootNode.Elements(Translate._C("slaveStateRef"))
            ' A file without slaveState and slaveStateRef nodes gives empty lists. In that case
            ' slaves get no tier infos and no new states are written.
            Dim statesDefinitionList As List(Of StateImportEntry) = ConvertStateNodesToImportEntryList(statesDefinitionNodeList)
            Dim statesRefList As List(Of StateRefImportEntry) = ConvertStatesRefNodesToImportRefList(statesRefNodeList)

            ' A working copy of the definitions. Each Normal definition a slave references is
            ' removed from it, so what remains is the unreferenced Normal definitions plus every
            ' non-Normal one.
            Dim statesDefinitionListCache As New List(Of StateImportEntry)(statesDefinitionList)

            For Each slaveDeviceNode As XElement In slaveDevices
                Dim saveDeviceItem As New SaveDeviceInfo()
                Dim tempSlaveId As Integer = CInt(slaveDeviceNode.Attribute(Translate._C("id")).Value)

                saveDeviceItem.MacId = slaveDeviceNode.Attribute(Translate._C("macid")).Value
                ' Item throws KeyNotFoundException when masterid is not the id of a master in this
                ' file. CShort narrows the database id.
                saveDeviceItem.MasterId = CShort(masterIdMappingDictionary.Item(CInt(slaveDeviceNode.Attribute(Translate._C("masterid")).Value)))
                saveDeviceItem.DeviceType = CByte(If(slaveDeviceNode.Attribute(Translate._C("type"))?.Value, FieldDefinitions.SlaveDeviceTypeDefaultValue))
                saveDeviceItem.Name = gApp.BO.SlaveDevice.GetNewSlaveName(saveDeviceItem.DeviceType, slaveDeviceNode.Attribute(Translate._C("name")).Value, slaveDeviceNode.Attribute(Translate._C("macid")).Value)
                saveDeviceItem.ProductiveOffState = CInt(GetProductiveValue(slaveDeviceNode.Attribute(Translate._C("productiveOffState"))?.Value, FieldDefinitions.ProductiveStateDefaultValue))
                saveDeviceItem.ProductiveErrorState = CInt(GetProductiveValue(slaveDeviceNode.Attribute(Translate._C("productiveErrorState"))?.Value, FieldDefinitions.ProductiveStateDefaultValue))
                saveDeviceItem.FWRevision = CUShort(If(slaveDeviceNode.Attribute(Translate._C("fwrevision"))?.Value, FieldDefinitions.SlaveFwRevisionDefaultValue))

                'xml version 1.4
                For Each refEntry In statesRefList.Where(Function(x) x.OldSlaveId = tempSlaveId)
                    ' First throws InvalidOperationException when a ref names a stateid that has
                    ' no definition, and the whole import fails.
                    Dim y As StateImportEntry = statesDefinitionList.First(Function(px) px.OldStateId = refEntry.OldStateId)

                    Dim newTierState As New SaveDeviceTierInfo
                    newTierState.TierNo = refEntry.Pos
                    ' Any nonzero blink value counts as blinking.
                    newTierState.IsBlinking = refEntry.Blink <> 0
                    newTierState.TierStateName = y.Name
                    newTierState.ColorRGBString = refEntry.Color
                    newTierState.ProductiveStateId = refEntry.Productive

                    saveDeviceItem.TierInfos.Add(newTierState)
                    ' Removal matches on Name and Normal, so every Normal definition with that
                    ' name is dropped, not only the one whose id was referenced.
                    statesDefinitionListCache.RemoveAll(Function(f) f.Name = y.Name AndAlso f.InternalState = SlaveStateInternalState.Normal)
                Next

                saveDeviceList.Add(saveDeviceItem)
            Next

            For Each x In saveDeviceList
                SaveDeviceConfigHandler.SaveDeviceConfig(x, 0)
            Next

            ' Only unreferenced Normal definitions are written. A name and internal-state pair
            ' already counted in the database is skipped, so running the import again does not
            ' duplicate states.
            Dim newStates As List(Of StateImportEntry) = statesDefinitionListCache.Where(Function(qItem) qItem.InternalState = SlaveStateInternalState.Normal).ToList()
            For Each y In newStates
                If CountSlaveStateDefinitionsInDb(y.Name, y.InternalState) = 0 Then
                    WriteNewSlaveStateDefinitionToDb(y)
                End If
            Next

            ' Non-Normal entries are never removed from the cache, so the Off and ConnectionError
            ' definitions reach UpdateInternalStates whether or not any slave referenced them.
            UpdateInternalStates(statesDefinitionListCache)
        End Sub

        ''' <summary>
        ''' The first Off entry and the first ConnectionError entry overwrite the matching color and
        ''' text in the client setting. The setting is saved even when neither entry exists.
        ''' </summary>
        Private Shared Sub UpdateInternalStates(statesImportList As List(Of StateImportEntry))
            If statesImportList Is Nothing Then
                Throw New ArgumentNullException(NameOf(statesImportList))
            End If

            Dim appSetting As ClientSetting = gService.GetClientSetting(False)
            Dim slaveStateOff As StateImportEntry = statesImportList.Where(Function(qItem) qItem.InternalState = SlaveStateInternalState.Off).FirstOrDefault()
            Dim slaveStateConnectionError As StateImportEntry = statesImportList.Where(Function(qItem) qItem.InternalState = SlaveStateInternalState.ConnectionError).FirstOrDefault()

            If slaveStateOff IsNot Nothing Then
                appSetting.SlaveStateOffColor = Util.ColorFromString(slaveStateOff.Color)
                appSetting.SlaveStateOffText = slaveStateOff.Name
            End If

            If slaveStateConnectionError IsNot Nothing Then
                appSetting.SlaveStateConnectionErrorColor = Util.ColorFromString(slaveStateConnectionError.Color)
                appSetting.SlaveStateConnectionErrorText = slaveStateConnectionError.Name
            End If

            gService.SaveClientSetting(appSetting)
        End Sub

        ''' <summary>
        ''' The color, pos, slaveid and stateid attributes are required. Blink and productive have
        ''' defaults.
        ''' </summary>
        Private Function ConvertStatesRefNodesToImportRefList(statesRefList As IEnumerable(Of XElement)) As List(Of StateRefImportEntry)
            Dim importList As New List(Of StateRefImportEntry)

            For Each stateRefNode In statesRefList
                Dim refEntry As New StateRefImportEntry

                ' Val reads the leading number and does not throw, so blink="1x" gives 1 and a
                ' non-numeric value gives 0.
                refEntry.Blink = If(stateRefNode.Attribute(Translate._C("blink")) IsNot Nothing, Val(stateRefNode.Attribute(Translate._C("blink")).Value), FieldDefinitions.BlinkDefaultBoolValue)
                refEntry.Color = FixImportColor(stateRefNode.Attribute(Translate._C("color")).Value)
                refEntry.Pos = CInt(stateRefNode.Attribute(Translate._C("pos")).Value)
                refEntry.Productive = GetProductiveValue(stateRefNode.Attribute(Translate._C("productive"))?.Value, FieldDefinitions.ProductiveStateDefaultValue)
                refEntry.OldSlaveId = CInt(stateRefNode.Attribute(Translate._C("slaveid")).Value)
                refEntry.OldStateId = CInt(stateRefNode.Attribute(Translate._C("stateid")).Value)

                importList.Add(refEntry)
            Next

            Return importList
        End Function

        ''' <summary>
        ''' InternalState is parsed through CShort into the enum. The default for defProductive
        ''' depends on that internal state through FieldDefinitions.GetDefaultDefProductiveValue.
        ''' </summary>
        Private Function ConvertStateNodesToImportEntryList(statesList As IEnumerable(Of XElement)) As List(Of StateImportEntry)
            Dim stateImportList As New List(Of StateImportEntry)

            For Each x In statesList
                Dim entry As New StateImportEntry

                entry.OldStateId = CInt(x.Attribute(Translate._C("id")).Value)
                entry.Name = x.Attribute(Translate._C("name")).Value
                entry.InternalState = CShort(x.Attribute(Translate._C("internalState")).Value)
                entry.DefProductive = GetProductiveValue(x.Attribute(Translate._C("defProductive"))?.Value, FieldDefinitions.GetDefaultDefProductiveValue(entry.InternalState))
                entry.Color = FixImportColor(x.Attribute(Translate._C("defColor")).Value)

                stateImportList.Add(entry)
            Next

            Return stateImportList
        End Function

        ''' <summary>
        ''' Runs after the slave phase because ParseXMLRule looks slaves up by MAC id in the
        ''' database. A file rule is matched to an existing rule by name, and SingleOrDefault throws
        ''' if two existing rules share that name.
        ''' </summary>
        Private Sub ImportRules(rootNode As XElement, importResult As ImportResult)
            Dim rules As IEnumerable(Of XElement) = rootNode.Elements(Translate._C("rule"))

            For Each rNode In rules
                Dim importRule As ControlRule = ParseXMLRule(rNode)
                Dim newRule As Boolean = True
                Dim existingRule As ControlRule = gService.Control_GetAllRules().Where(Function(qItem) qItem.Name = importRule.Name).SingleOrDefault()

                If existingRule IsNot Nothing Then
                    importRule.Id = existingRule.Id
                    newRule = False
                End If

                ' An enabled rule whose switch tiers are already driven by another enabled rule
                ' (its own Id excluded) is saved disabled with a warning, and the import does not
                ' fail.
                If importRule.Enabled Then
                    If gService.Control_AnySwitchTierUsed(importRule.SwitchTiers.ToArray(), importRule.Id) Then
                        importResult.Warnings.Add(Translate._T("Die importierte Regel '%1' kann nicht aktiviert werden, weil ein Ausgangssignal dieser Regel bereits durch eine andere aktivierte Regel gesteuert wird.", importRule.Name))
                        importRule.Enabled = False
                    End If
                End If

                ' save the rule
                gService.Control_SaveRule(importRule, newRule)
            Next
        End Sub

        ''' <summary>
        ''' A blank or whitespace value returns the default. Otherwise the value is parsed
        ''' case-insensitively as an enum name or number, and any string that cannot be parsed also
        ''' falls back to the default.
        ''' </summary>
        Private Shared Function GetProductiveValue(ByVal value As String, ByVal defaultValue As ProductiveState) As ProductiveState
            If String.IsNullOrWhiteSpace(value) Then
                Return defaultValue
            End If

            Dim result As ProductiveState

            If Not [Enum].TryParse(value, True, result) Then
                result = defaultValue
            End If

            Return result
        End Function

        ''' <summary>
        ''' Name, preferBlink and enabled are required attributes. Every slaveMacId must already
        ''' exist in the database, or a UserMessageException aborts the whole import.
        ''' </summary>
        Private Function ParseXMLRule(node As XElement) As ControlRule
            Dim importRule As New ControlRule

            importRule.Name = node.Attribute(Translate._C("name")).Value
            importRule.PreferBlink = CBool(node.Attribute(Translate._C("preferBlink")).Value)
            importRule.Enabled = CBool(node.Attribute(Translate._C("enabled")).Value)

            ' The solid and blink expressions are both optional and stay unset when their element
            ' is missing.
            Dim solidNode As XElement = node.Element(Translate._C("solidRule"))

            If solidNode IsNot Nothing Then
                importRule.SolidExpression = ParseXMLRuleExpression(solidNode)
            End If


            Dim blinkNode As XElement = node.Element(Translate._C("blinkRule"))

            If blinkNode IsNot Nothing Then
                importRule.BlinkExpression = ParseXMLRuleExpression(blinkNode)
            End If

            ' Now try to read all switchTiers
            For Each switchTier In node.Elements(Translate._C("switchTiers")).Elements(Translate._C("switchTier"))
                Dim importSwitchTier As New ControlRuleSwitchTier
                Dim slave As SlaveInfo = gService.GetSlaveConfigByMacId(switchTier.Attribute(Translate._C("slaveMacId")).Value)

                If slave Is Nothing Then
                    Throw New UserMessageException(Translate._T("Der %slave% mit der Mac-Id %1 ist nicht In der Datenbank vorhanden.", switchTier.Attribute(Translate._C("slaveMacId")).Value))
                End If

                importSwitchTier.SlaveId = slave.Id
                ' The pos string is converted implicitly to the type of Pos.
                importSwitchTier.Pos = switchTier.Attribute(Translate._C("pos")).Value

                importRule.SwitchTiers.Add(importSwitchTier)
            Next

            Return importRule
        End Function

        ''' <summary>
        ''' The minStateDuration and operatorType attributes are required. The code element and the
        ''' evalStates list are optional.
        ''' </summary>
        Private Function ParseXMLRuleExpression(expressionNode As XElement) As ControlRuleExpression
            Dim exp As New ControlRuleExpression

            exp.MinStateDuration = expressionNode.Attribute(Translate._C("minStateDuration")).Value
            exp.OperatorType = CInt(expressionNode.Attribute(Translate._C("operatorType")).Value)

            Dim codeNode As XElement = expressionNode.Element(Translate._C("code"))

            If codeNode IsNot Nothing AndAlso codeNode.Value IsNot Nothing Then
                exp.Code = codeNode.Value
            End If

            ' Each evalState's slave MAC id is resolved the same way as in ParseXMLRule. An
            ' unknown MAC id throws and aborts the import.
            For Each evalState In expressionNode.Elements(Translate._C("evalStates")).Elements(Translate._C("evalState"))
                Dim importEvalState As New ControlRuleEvalState
                Dim slave As SlaveInfo = gService.GetSlaveConfigByMacId(evalState.Attribute(Translate._C("slaveMacId")).Value)

                If slave Is Nothing Then
                    Throw New UserMessageException(Translate._T("Der %slave% mit der Mac-Id %1 ist nicht In der Datenbank vorhanden.", evalState.Attribute(Translate._C("slaveMacId")).Value))
                End If

                importEvalState.SlaveId = slave.Id
                importEvalState.Pos = evalState.Attribute(Translate._C("pos")).Value
                importEvalState.State = CInt(evalState.Attribute(Translate._C("state")).Value)

                exp.EvalStates.Add(importEvalState)
            Next

            Return exp
        End Function

        ''' <summary>
        ''' The value is upper-cased and compared against one fixed input, which maps to a fixed
        ''' replacement. A value that reads FF once leading '0' characters are trimmed (for example
        ''' 0000ff) maps to a second replacement. Any other value passes through unchanged.
        ''' </summary>
        Private Function FixImportColor(colorValue As String) As String
            If colorValue.ToUpper() = Translate._C("") Then
                Return Translate._C("2868FE")
            ElseIf colorValue.TrimStart(Translate._C("0")).ToUpper() = Translate._C("FF") Then
                Return Translate._C("3D008E")
            Else
                Return colorValue
            End If
        End Function

        ''' <summary>
        ''' The name and the internal state, sent as a Short, are bound in order to the two ?
        ''' placeholders. The query returns how many matching state rows already exist.
        ''' </summary>
        Private Function CountSlaveStateDefinitionsInDb(stateName As String, internalState As SlaveStateInternalState) As Integer
            Dim sql As String = Translate._C("SELECT COUNT([id]) FROM [slavestate] WHERE [slavestate].[name]=? AND [internalstate]=?")

            Return gDB.GetSqlResult(sql, 0, stateName, CShort(internalState))
        End Function

        ''' <summary>
        ''' The query for id -1 yields an empty table that still has the slaveState schema. One new
        ''' row is added and the adapter update inserts it, after which the last insert id is
        ''' returned.
        ''' </summary>
        Private Function WriteNewSlaveStateDefinitionToDb(state As StateImportEntry) As Integer
            Dim sql As String = Translate._C("SELECT * FROM [slaveState] WHERE [id]=-1")
            Dim dataAdapter As DbDataAdapter = gDB.GetDataAdapter(sql)
            Dim dataTable As New DataTable

            gDB.FillDataTable(dataAdapter, dataTable)

            Dim row As DataRow = dataTable.NewRow()
            dataTable.Rows.Add(row)

            row(Translate._C("name")) = state.Name
            ' The color goes through FixImportColor again, although it was already fixed when the
            ' node was converted.
            row(Translate._C("defColor")) = FixImportColor(state.Color)
            row(Translate._C("internalState")) = state.InternalState
            row(Translate._C("defProductive")) = GetProductiveValue(state.DefProductive.ToString(), ProductiveState.Undefined)

            gDB.UpdateDataTable(dataAdapter, dataTable)

            Dim lastInsertId As Integer = gDB.GetLastInsertId()

            Return lastInsertId
        End Function
    End Class
End Namespace
