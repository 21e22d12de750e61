' Stand-in for the host program that loads this module: the base form FRM__CHIL, the application CLE__APP (oApp),
' the menu CLE__MENU (oMenu), the call parameters CLE__CLDP and the shared functions CLN__STD.
' Only what the module calls, done plainly: settings kept in files of this machine, message boxes that really ask
' (a test may answer them through CLE__APP.Risposta), forms of this module opened by name.
' The module licence bits (ModuliDittaDitt, ModuliExtDittaDitt, ModuliSupDittaDitt) always answer 0.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection

Namespace SytaVan

    Public Delegate Sub NTSEventHandler(ByVal sender As Object, ByRef e As NTSEventArgs)

    ''' <summary>An entity's message or question to its window (TipoEvento "" information, "ERR" error, "YESNO" question).</summary>
    Public Class NTSEventArgs
        Inherits EventArgs
        Public Property TipoEvento As String = ""
        Public Property Message As String = ""
        Public Property RetValue As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal strTipoEvento As String, ByVal strMessage As String)
            TipoEvento = strTipoEvento
            Message = strMessage
        End Sub
    End Class

    Public Class CLE__EVNT
    End Class

    ''' <summary>Parameters handed to a child program, and its answer (strPar1).</summary>
    Public Class CLE__CLDP
        Public strParam As String = ""
        Public strPar1 As String = ""
        Public dPar1 As Integer
    End Class

    ''' <summary>Parameters of a look-up (zoom).</summary>
    Public Class CLE__PATB
        Public strTipo As String = ""
        Public strCodPdc As String = ""
        Public strDescr As String = ""
        Public lContoCF As String = ""
    End Class

    Public Class CLE__UTENTE
        Public Property Nome As String = ""
        Public Property Gruppo As String = ""
    End Class

    Public Class CLE__DB
        Public Property Nome As String = ""
        ''' <summary>The connection string of the ERP's database (Npgsql).</summary>
        Public Property Connessione As String = ""
    End Class

    ''' <summary>The running application: folders, company, user, database and the message boxes.</summary>
    Public Class CLE__APP
        Public Property AscDir As String
        Public Property ServerDir As String
        Public Property NetDir As String
        Public Property ChildImageDir As String
        Public Property Ditta As String
        Public Property User As New CLE__UTENTE
        Public Property Db As New CLE__DB
        Public Property Batch As Boolean
        Public Property AvvioProgrammaParametri As String = ""
        Public Property SO_TYPE As String = "LINUX"
        Public Property InfoError As String = ""
        Public Property ErrorLogFile As String
        ''' <summary>Groups whose users are administrators.</summary>
        Public Property GruppiAdmin As New List(Of String)
        ''' <summary>When set (by a test), answers the message boxes instead of the user: (text, buttons) -> answer.</summary>
        Public Shared Risposta As Func(Of String, MessageBoxButtons, DialogResult)
        ''' <summary>When set (by a test), answers InputBoxNew instead of the user: (text, proposed value) -> answer.</summary>
        Public Shared RispostaTesto As Func(Of String, String, String)
        Public Shared Corrente As CLE__APP

        ''' <summary>Reads the host settings (host.ini in the settings folder) over the defaults for this machine.</summary>
        Public Sub New()
            Dim dirBase As String = CLE__MENU.SettingsDir()
            Dim ini As Dictionary(Of String, String) = CLE__MENU.LeggiIni(Path.Combine(dirBase, "host.ini"))
            Dim Leggi = Function(chiave As String, def As String) If(ini.ContainsKey(chiave), ini(chiave), def)
            AscDir = Leggi("AscDir", Path.Combine(dirBase, "asc"))
            ServerDir = Leggi("ServerDir", AppDomain.CurrentDomain.BaseDirectory)
            NetDir = Leggi("NetDir", AppDomain.CurrentDomain.BaseDirectory)
            ChildImageDir = Leggi("ChildImageDir", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Images"))
            Ditta = Leggi("Ditta", "PROVA")
            User.Nome = Leggi("Utente", Environment.UserName)
            User.Gruppo = Leggi("Gruppo", "ADMIN")
            GruppiAdmin.AddRange(Leggi("GruppiAdmin", "ADMIN").Split(","c).Select(Function(s) s.Trim()))
            Db.Nome = Leggi("DbNome", "dwqvda")
            Db.Connessione = Leggi("DbConnessione", "Host=localhost;Port=5432;Database=" & Db.Nome & ";Username=dwqvda;Password=dwqvda")
            ErrorLogFile = Leggi("ErrorLogFile", Path.Combine(dirBase, "errori.log"))
            Directory.CreateDirectory(AscDir)
            Corrente = Me
        End Sub

        Public Overridable Function Tr(ByVal frm As Object, ByVal lId As Long, ByVal strTesto As String) As String
            Return strTesto
        End Function

        ''' <summary>A message box of the host (the controls' own questions come here too).</summary>
        Public Shared Function Mostra(ByVal strTesto As String, ByVal bottoni As MessageBoxButtons, ByVal icona As MessageBoxIcon) As DialogResult
            Return Corrente.Chiedi(strTesto, bottoni, icona, MessageBoxDefaultButton.Button1)
        End Function

        Protected Overridable Function Chiedi(ByVal strTesto As String, ByVal bottoni As MessageBoxButtons, ByVal icona As MessageBoxIcon, ByVal def As MessageBoxDefaultButton) As DialogResult
            If Risposta IsNot Nothing Then Return Risposta(strTesto, bottoni)
            If Batch Then
                Console.Error.WriteLine(strTesto)
                Return If(def = MessageBoxDefaultButton.Button2, DialogResult.No, If(bottoni = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Yes))
            End If
            Return MessageBox.Show(strTesto, "Analisi dati datawarehouse", bottoni, icona, def)
        End Function

        Public Overridable Sub MsgBoxErr(ByVal strTesto As String)
            Chiedi(strTesto, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Sub

        Public Overridable Sub MsgBoxInfo(ByVal strTesto As String)
            Chiedi(strTesto, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Sub

        Public Overridable Function MsgBoxInfoYesNo_DefYes(ByVal strTesto As String) As DialogResult
            Return Chiedi(strTesto, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End Function

        Public Overridable Function MsgBoxInfoYesNo_DefNo(ByVal strTesto As String) As DialogResult
            Return Chiedi(strTesto, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Function

        ''' <summary>Asks for a line of text, proposing strDefault; "" when cancelled. strTipo "N" asks for a number.</summary>
        Public Overridable Function InputBoxNew(ByVal strTesto As String, Optional ByVal strDefault As String = "", Optional ByVal strTipo As String = "") As String
            If RispostaTesto IsNot Nothing Then Return RispostaTesto(strTesto, strDefault)
            Using frm As New Form, ed As New TextBox, ok As New Button, lb As New Label
                frm.Text = "Analisi dati datawarehouse" : frm.Width = 420 : frm.Height = 150
                lb.Text = strTesto : lb.SetBounds(8, 8, 390, 40)
                ed.Text = strDefault : ed.SetBounds(8, 50, 390, 20)
                If strTipo = "N" Then ed.TextAlign = HorizontalAlignment.Right
                ok.Text = "Ok" : ok.DialogResult = DialogResult.OK : ok.SetBounds(320, 78, 78, 24)
                frm.Controls.AddRange(New Control() {lb, ed, ok})
                frm.AcceptButton = ok
                Return If(frm.ShowDialog() = DialogResult.OK, ed.Text, "")
            End Using
        End Function
    End Class

    ''' <summary>The host's menu: settings, module licences, remoting, reports and the child programs it opens.</summary>
    Public Class CLE__MENU
        Public Property App As CLE__APP
        Public Property oCleComm As Object
        Public Property GetPrinterName As String = ""

        Public Sub New(ByVal oApp As CLE__APP)
            App = oApp
        End Sub

        Public Shared Function SettingsDir() As String
            Dim d As String = Environment.GetEnvironmentVariable("SYTAVAN_HOME")
            If String.IsNullOrEmpty(d) Then d = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".sytavan")
            Directory.CreateDirectory(d)
            Return d
        End Function

        Public Shared Function LeggiIni(ByVal strFile As String) As Dictionary(Of String, String)
            Dim ris As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If File.Exists(strFile) Then
                For Each riga As String In File.ReadAllLines(strFile)
                    Dim i As Integer = riga.IndexOf("="c)
                    If i > 0 Then ris(riga.Substring(0, i).Trim()) = riga.Substring(i + 1).Trim()
                Next
            End If
            Return ris
        End Function

        Private ReadOnly Property FileSettings As String
            Get
                Return Path.Combine(SettingsDir(), "settings.ini")
            End Get
        End Property

        Private Shared Function Chiave(ByVal prog As String, ByVal sez As String, ByVal sottosez As String, ByVal nome As String) As String
            Return (prog & "|" & sez & "|" & sottosez & "|" & nome).ToUpperInvariant()
        End Function

        Public Overridable Function GetSettingBus(ByVal strProg As String, ByVal strSez As String, ByVal strSottosez As String, ByVal strNome As String,
                                                  ByVal strDefault As String, ByVal strOpz1 As String, ByVal strOpz2 As String) As String
            Dim ini As Dictionary(Of String, String) = LeggiIni(FileSettings)
            Dim k As String = Chiave(strProg, strSez, strSottosez, strNome)
            Return If(ini.ContainsKey(k), ini(k), strDefault)
        End Function

        Public Overridable Sub SaveSettingBus(ByVal strProg As String, ByVal strSez As String, ByVal strSottosez As String, ByVal strNome As String,
                                              ByVal strValore As String, ByVal strOpz1 As String, ByVal strOpz2 As String, ByVal strOpz3 As String, ByVal strOpz4 As String)
            Dim ini As Dictionary(Of String, String) = LeggiIni(FileSettings)
            ini(Chiave(strProg, strSez, strSottosez, strNome)) = NTSCStr(strValore).Replace(vbCr, " ").Replace(vbLf, " ")
            File.WriteAllLines(FileSettings, ini.Select(Function(p) p.Key & "=" & p.Value).ToArray())
        End Sub

        ' Licence: no module is licensed here.
        Public Overridable Function ModuliDittaDitt(ByVal strDitta As String) As Integer
            Return 0
        End Function

        Public Overridable Function ModuliExtDittaDitt(ByVal strDitta As String) As Integer
            Return 0
        End Function

        Public Overridable Function ModuliSupDittaDitt(ByVal strDitta As String) As Integer
            Return 0
        End Function

        Public Overridable Function Remoting(ByVal strModulo As String, ByRef strServer As String, ByRef strPort As String) As Boolean
            strServer = ""
            strPort = ""
            Return False
        End Function

        ''' <summary>Opens a program of the menu. The forms of this module open modally, with strParam handed in
        ''' oParam; a program of another module is not held here, so the request is shown.</summary>
        Public Overridable Sub RunChild(ByVal strProg As String, ByVal strClasse As String, ByVal strTitolo As String, ByVal strDitta As String,
                                        ByVal strOpz As String, ByVal strDll As String, ByVal oParam As CLE__CLDP, ByVal strParam As String,
                                        Optional ByVal bModale As Boolean = True, Optional ByVal bNuova As Boolean = True)
            Dim tipo As Type = Nothing
            If strProg = "SytaVan" Then tipo = TrovaForm(strClasse)
            If tipo Is Nothing Then
                App.MsgBoxInfo("Programma " & strProg & " (" & strClasse & ") - " & strTitolo & ": non disponibile in questa installazione." & vbCrLf & "Chiave: " & strParam)
                Return
            End If
            If oParam Is Nothing Then oParam = New CLE__CLDP
            oParam.strParam = strParam
            Dim frm As FRM__CHIL = CType(Activator.CreateInstance(tipo), FRM__CHIL)
            If Not CBool(tipo.GetMethod("Init").Invoke(frm, New Object() {Me, oParam, strDitta, Nothing})) Then Return
            frm.Text = strTitolo
            frm.ShowDialog()
        End Sub

        Public Shared Function TrovaForm(ByVal strNome As String) As Type
            For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                Dim t As Type = a.GetType("SytaVan." & strNome, False, True)
                If t IsNot Nothing AndAlso GetType(FRM__CHIL).IsAssignableFrom(t) Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>Printer set-up: the system's print dialog; the chosen printer is kept in GetPrinterName.</summary>
        Public Overridable Sub ReportImposta(ByVal frm As Form)
            Using dlg As New PrintDialog
                dlg.PrinterSettings = New Drawing.Printing.PrinterSettings
                If dlg.ShowDialog(frm) = DialogResult.OK Then GetPrinterName = dlg.PrinterSettings.PrinterName
            End Using
        End Sub

        ' Crystal Reports is a report engine that is not here: no report is run.
        Public Overridable Function ReportPEInit(ByVal strDitta As String, ByVal frm As Form, ByVal strProg As String, ByVal strSez As String, ByVal strOpz As String,
                                                 ByVal nOpz As Integer, ByVal nDestin As Integer, ByVal strReport As String, ByVal bOpz As Boolean,
                                                 ByVal strTitolo As String, ByVal bOpz2 As Boolean) As Object
            App.MsgBoxErr("Report " & strReport & ": motore di stampa non disponibile.")
            Return Nothing
        End Function

        Public Overridable Function ReportPEVai(ByVal nJob As Integer) As Integer
            Return -1
        End Function

        Public Overridable Function PESetSelectionFormula(ByVal nJob As Integer, ByVal strFormula As String) As Integer
            Return -1
        End Function
    End Class

    ''' <summary>Base of the module's windows.</summary>
    Partial Public Class FRM__CHIL
        Inherits DevExpress.XtraEditors.XtraForm

        Public oApp As CLE__APP
        Public oMenu As CLE__MENU
        Public DittaCorrente As String
        Public GctlTipoDoc As String
        Public bRemoting As Boolean
        Public strRemoteServer As String
        Public strRemotePort As String
        Public oScript As Object
        Public CustomClass As Object
        Public HelpContext As String
        Public NTSLastControlFocussed As Control
        Public ReadOnly frmPopup As New FRM__CHILPOPUP
        Public ReadOnly frmAuto As New FRM__CHILPOPUP
        Public ReadOnly dttSmartArt As New FRM__CHILSMARTART

        Public Event ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs)

        Private Shared ReadOnly listAperte As New List(Of FRM__CHIL)
        Private bAttivato As Boolean

        ' The host's child forms see their controls' keys first: their KeyDown handlers expect it (F5 opens the zoom).
        Public Sub New()
            KeyPreview = True
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            listAperte.Add(Me)
            MyBase.OnLoad(e)
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            If Not bAttivato Then
                bAttivato = True
                RaiseEvent ActivatedFirst(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            listAperte.Remove(Me)
            MyBase.OnFormClosed(e)
        End Sub

        ''' <summary>True when the entity's event is for this window: the topmost window of the module that is open.</summary>
        Public Overridable Function IsMyThrowRemoteEvent() As Boolean
            If IsDisposed Then Return False
            Return listAperte.Count = 0 OrElse listAperte(listAperte.Count - 1) Is Me
        End Function

        ''' <summary>Shows the entity's messages and answers its questions.</summary>
        Public Overridable Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)
            If Not IsMyThrowRemoteEvent() Then Return
            If e.Message = "" Then Return
            Select Case e.TipoEvento
                Case ""
                    oApp.MsgBoxInfo(e.Message)
                Case "ERR"
                    oApp.MsgBoxErr(e.Message)
                Case "YESNO"
                    e.RetValue = If(oApp.MsgBoxInfoYesNo_DefYes(e.Message) = DialogResult.Yes, "S", "N")
            End Select
        End Sub

        ''' <summary>Opens a form of this module by its name.</summary>
        Public Overridable Function NTSNewFormModal(ByVal strNome As String) As FRM__CHIL
            Dim tipo As Type = CLE__MENU.TrovaForm(strNome)
            If tipo Is Nothing Then Return Nothing
            Return CType(Activator.CreateInstance(tipo), FRM__CHIL)
        End Function

        Public Overridable Sub InitControlsBeginEndInit(ByVal ctl As Control, ByVal bEnd As Boolean)
            For Each c As Control In ctl.Controls
                Dim i As ISupportInitialize = TryCast(c, ISupportInitialize)
                If i IsNot Nothing Then
                    If bEnd Then i.EndInit() Else i.BeginInit()
                End If
                InitControlsBeginEndInit(c, bEnd)
            Next
        End Sub

        ' No customer script or custom class is installed: the hooks run nothing.
        Public Overridable Function NTSScriptExec(ByVal strEvento As String, ByVal oSender As Object, ByVal oParam As Object) As Object
            Return Nothing
        End Function

        ' No control rules are defined for this user: every control keeps the state the code gives it.
        Public Overridable Sub GctlSetRoules()
        End Sub

        Public Overridable Sub GctlApplicaDefaultValue(ByVal bEdit As Boolean)
        End Sub

        Public Overridable Function GctlControllaOutNotEqual() As Boolean
            Return True
        End Function

        ''' <summary>Gives the control back the visibility (bSoloRegole True) or the enabling (False) the rules allow:
        ''' with no rules, visible or enabled; the other property stays as it is.</summary>
        Public Overridable Sub GctlSetVisEnab(ByVal ctl As Object, ByVal bSoloRegole As Boolean)
            If bSoloRegole Then ctl.Visible = True Else ctl.Enabled = True
        End Sub

        ''' <summary>Ends the edit of the control that has the focus, so its value reaches its binding; a value equal to
        ''' the one in the data is no change, and is not written.</summary>
        Public Overridable Sub ValidaLastControl()
            Dim c As Control = NTSFindControlForZoom()
            If c Is Nothing Then Return
            For Each b As Binding In c.DataBindings
                Dim drv As DataRowView = If(b.BindingManagerBase.Position >= 0, TryCast(b.BindingManagerBase.Current, DataRowView), Nothing)
                If drv IsNot Nothing AndAlso NTSCStr(CallByName(c, b.PropertyName, CallType.Get)) = NTSCStr(drv(b.BindingMemberInfo.BindingField)) Then Continue For
                b.WriteValue()
            Next
        End Sub

        Public Overridable Function NTSFindControlForZoom() As Control
            Dim c As Control = ActiveControl
            While TypeOf c Is ContainerControl AndAlso CType(c, ContainerControl).ActiveControl IsNot Nothing
                c = CType(c, ContainerControl).ActiveControl
            End While
            If c Is Nothing Then c = NTSLastControlFocussed
            ' Inside a grid the focus is on its inner editor: the zoom is the grid's.
            Dim p As Control = c
            While p IsNot Nothing AndAlso Not TypeOf p Is NTSGrid
                p = p.Parent
            End While
            Return If(p, c)
        End Function

        Public Overridable Sub IS_ShowFileOnSbc(ByVal strFile As String, Optional ByVal bAttendi As Boolean = False)
            Process.Start(strFile)
        End Sub
    End Class

    Public Class FRM__CHILPOPUP
        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
    End Class

    Public Class FRM__CHILSMARTART
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The host's shared functions.</summary>
    Public Module CLN__STD
        Public FRIENDLY As Boolean = False

        Public Function NTSCStr(ByVal o As Object) As String
            If o Is Nothing OrElse IsDBNull(o) Then Return ""
            Return CStr(o)
        End Function

        Public Function NTSCInt(ByVal o As Object) As Integer
            If o Is Nothing OrElse IsDBNull(o) Then Return 0
            If TypeOf o Is String AndAlso Not IsNumeric(o) Then Return 0
            Return CInt(Fix(CDbl(o)))
        End Function

        Public Function NTSCDec(ByVal o As Object) As Decimal
            If o Is Nothing OrElse IsDBNull(o) Then Return 0
            If TypeOf o Is String AndAlso Not IsNumeric(o) Then Return 0
            Return CDec(o)
        End Function

        Public Function NTSCDate(ByVal o As Object) As Date
            If o Is Nothing OrElse IsDBNull(o) Then Return Date.MinValue
            If TypeOf o Is Date Then Return CDate(o)
            Dim d As Date
            If Date.TryParse(CStr(o), Globalization.CultureInfo.GetCultureInfo("it-IT"), Globalization.DateTimeStyles.None, d) Then Return d
            Return Date.MinValue
        End Function

        Public Function IntSetDate(ByVal strData As String) As Date
            Return Date.ParseExact(strData, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>A string as an SQL literal.</summary>
        Public Function CStrSQL(ByVal o As Object) As String
            Return "'" & NTSCStr(o).Replace("'", "''") & "'"
        End Function

        ''' <summary>A date as an SQL literal.</summary>
        Public Function CDataSQL(ByVal o As Object) As String
            Return "'" & NTSCDate(o).ToString("yyyy-MM-dd") & "'"
        End Function

        Public Function IsBis() As Boolean
            Return False
        End Function

        Public Function UserIsAdmin(ByVal strGruppo As String) As Boolean
            Return CLE__APP.Corrente.GruppiAdmin.Contains(NTSCStr(strGruppo).Trim(), StringComparer.OrdinalIgnoreCase)
        End Function

        ''' <summary>Writes the error to the log and, when asked, shows it. Returns the error's text.</summary>
        Public Function GestError(ByVal ex As Exception, ByVal oSender As Object, Optional ByVal strMsg As String = "", Optional ByVal strInfo As String = "",
                                  Optional ByVal strLogFile As String = "", Optional ByVal bMostra As Boolean = True) As String
            Dim strTesto As String = If(strMsg <> "", strMsg & vbCrLf, "") & ex.Message
            If NTSCStr(strLogFile) <> "" Then File.AppendAllText(strLogFile, Now.ToString("s") & " " & If(oSender Is Nothing, "", oSender.GetType().Name) & ": " & ex.ToString() & vbLf)
            If bMostra Then
                CLE__APP.Mostra(strTesto, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return strTesto
        End Function

        ''' <summary>Creates the entity of a module: "BEDWQVDA" is the class CLEDWQVDA.</summary>
        Public Function NTSIstanziaDll(ByVal strServerDir As String, ByVal strNetDir As String, ByVal strDllBn As String, ByVal strDllBe As String,
                                       ByRef oEntity As Object, ByRef strErrore As String, ByVal bRemoting As Boolean, ByVal strServer As String, ByVal strPort As String) As Boolean
            Try
                Dim strClasse As String = "SytaVan.CL" & strDllBe.Substring(1)
                For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                    Dim t As Type = a.GetType(strClasse, False, True)
                    If t IsNot Nothing Then
                        oEntity = Activator.CreateInstance(t)
                        Return True
                    End If
                Next
                strErrore = strClasse & " non trovata."
                Return False
            Catch ex As Exception
                strErrore = ex.Message
                Return False
            End Try
        End Function

        ' No custom class is installed: nothing is invoked.
        Public Function CheckInvokeCustomFunction(ByVal oCustom As Object, ByVal oSender As Object, ByVal metodo As MethodBase, ByVal objParams As ArrayList, ByRef objReturn As Object) As Boolean
            Return False
        End Function

        Public Function CrpeResolveFormula(ByVal frm As Object, ByVal strFormula As String, ByVal strSelect As String) As String
            Return strFormula.Replace("[SELECT]", strSelect)
        End Function

        ''' <summary>Binds each control whose NTSDbField names "table.column" to that column of the binding source.</summary>
        Public Sub NTSFormAddDataBinding(ByVal dc As BindingSource, ByVal ctl As Control)
            For Each c As Control In ctl.Controls
                Dim p As PropertyInfo = c.GetType().GetProperty("NTSDbField")
                If p IsNot Nothing Then
                    Dim strCampo As String = NTSCStr(p.GetValue(c, Nothing))
                    If strCampo.Contains(".") Then
                        c.DataBindings.Add("Text", dc, strCampo.Substring(strCampo.IndexOf("."c) + 1), True, DataSourceUpdateMode.OnPropertyChanged, "")
                    End If
                End If
                NTSFormAddDataBinding(dc, c)
            Next
        End Sub

        Public Sub NTSFormClearDataBinding(ByVal ctl As Control)
            For Each c As Control In ctl.Controls
                c.DataBindings.Clear()
                NTSFormClearDataBinding(c)
            Next
        End Sub
    End Module

End Namespace
