Imports System.Threading
Imports MySql.Data.MySqlClient
Imports SalesPacking_MES_API_Project

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own mainForm default instance on one UI thread for all tests. Modal dialogs
''' are answered by a timer on that thread: Answer may handle one (returning True); the others are
''' closed with OK and their text is kept in Messages.
''' </summary>
Friend Module Ui
    Private uiThread As Thread
    Private ReadOnly shown As New ManualResetEvent(False)
    Public ReadOnly Messages As New List(Of String)
    Public Answer As Func(Of Form, Boolean)

    'the default instance of the UI thread (default instances are per thread)
    Public Main As mainForm

    Public ReadOnly Property BaseDir As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    'the project's folder, above tests/bin/Debug/net48
    Public ReadOnly Property RepoDir As String
        Get
            Return IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Ui).Assembly.Location), "..", "..", "..", ".."))
        End Get
    End Property

    Public Sub Start()
        If uiThread IsNot Nothing Then Return
        'the station's identifiers: PC number^ERP^MES^weight+^weight-^limit count
        If IO.Directory.Exists(IO.Path.Combine(BaseDir, "Config")) Then IO.Directory.Delete(IO.Path.Combine(BaseDir, "Config"), True)
        IO.Directory.CreateDirectory(IO.Path.Combine(BaseDir, "Config"))
        IO.File.WriteAllText(IO.Path.Combine(BaseDir, "Config", "DivideConfig.ini"), "01^ERP^OS^50^50^5")
        uiThread = New Thread(
            Sub()
                Dim closer As New System.Windows.Forms.Timer With {.Interval = 150}
                AddHandler closer.Tick, AddressOf answerDialogs
                closer.Start()
                Main = Global.SalesPacking_MES_API_Project.My.MyProject.Forms.mainForm
                AddHandler Main.Shown, Sub() shown.Set()
                Application.Run(Main)
            End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        Assert.True(shown.WaitOne(120000), "main screen did not open")
    End Sub

    ''' <summary>Runs the action on the UI thread, with fresh Messages and the given Answer.</summary>
    Public Sub Run(action As Action, Optional answerWith As Func(Of Form, Boolean) = Nothing)
        Start()
        Messages.Clear()
        Answer = answerWith
        Main.Invoke(action)
        Answer = Nothing
    End Sub

    ''' <summary>Enters the options screen, changes it and leaves it (the save prompt answered OK).</summary>
    Public Sub Options(change As Action)
        Run(Sub()
                Main.btnOption.PerformClick()
                change()
                Main.btnOption.PerformClick()
            End Sub)
    End Sub

    ''' <summary>Mode 1 (the registration process), with a logistics radio clicked so that the change is saved.</summary>
    Public Sub Mode1()
        Options(Sub()
                    Main.rdbMode1.Checked = True
                    Main.rdbAuto1.Checked = True
                    Main.rdbNew.PerformClick()
                End Sub)
    End Sub

    ''' <summary>The slip layout (btnChange then offers "패킹코드") or the packing layout.</summary>
    Public Sub Layout(slip As Boolean)
        Run(Sub()
                If (Main.btnChange.Text = "패킹코드") <> slip Then Main.btnChange.PerformClick()
            End Sub)
    End Sub

    ''' <summary>Types a code into txbProdSN and presses OK; returns the result box.</summary>
    Public Function Scan(code As String, Optional answerWith As Func(Of Form, Boolean) = Nothing) As String
        Run(Sub()
                Main.txbProdSN.Text = code
                Main.btnOK.PerformClick()
            End Sub, answerWith)
        Return Main.txbResult.Text
    End Function

    'raises a control event as the user's action does (e.g. OnDoubleClick)
    Public Sub Raise(target As Control, method As String, Optional args As EventArgs = Nothing)
        If args Is Nothing Then args = EventArgs.Empty
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    'the result box's expected text; a failure shows the dialogs' texts
    Public Sub Expect(expected As String, actual As String)
        Assert.True(expected = actual, actual & " <> " & expected & ": " & String.Join(" / ", Messages))
    End Sub

    Private ReadOnly opened As New Dictionary(Of Form, Date)

    Private Sub answerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f Is Main OrElse Not f.Visible OrElse Not f.Modal Then
                opened.Remove(f)
                Continue For
            End If
            If Not opened.ContainsKey(f) Then opened(f) = Now
            'a dialog left open for a minute is cancelled, so that no run hangs
            If (Now - opened(f)).TotalSeconds > 60 Then
                Messages.Add("timeout " & DialogText(f))
                f.DialogResult = DialogResult.Cancel
                Continue For
            End If
            If Answer IsNot Nothing AndAlso Answer(f) Then Continue For
            Messages.Add(DialogText(f))
            f.DialogResult = DialogResult.OK
        Next
    End Sub

    Public Function DialogText(f As Form) As String
        Dim texts As New List(Of String)
        Dim walk As Action(Of Control) = Sub(c)
                                             If TypeOf c Is TextBox OrElse TypeOf c Is Label Then texts.Add(c.Text)
                                             For Each child As Control In c.Controls
                                                 walk(child)
                                             Next
                                         End Sub
        walk(f)
        'a message box draws its text itself
        For Each field In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If field.FieldType Is GetType(String) Then texts.Add(CStr(field.GetValue(f)))
        Next
        Return f.Name & ": " & String.Join(" | ", texts)
    End Function
End Module

''' <summary>Test data straight into the program's MariaDB databases.</summary>
Friend Module Db
    Public Sub Exec(sql As String, ParamArray values() As Object)
        Scalar(sql, values)
    End Sub

    Public Function Scalar(sql As String, ParamArray values() As Object) As Object
        Using con As New MySqlConnection(Configuration.ConfigurationManager.AppSettings("MySqlConnection"))
            con.Open()
            Using cmd As New MySqlCommand(sql, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Empty tables, the products ITEM-F1 (face, model 1 type 1), ITEM-E1 (eye, type 2) and the part ITEM-GEL.</summary>
    Public Sub Reset()
        For Each table In {"telranorOrderDB.telranorOrderTbl", "telranorTesterDB.telranorSalesPackingTbl", "telranorTesterDB.telranorPackingCount",
                "telranorTesterDB.telranorCartridgeTbl", "telranorTesterDB.telranorProdList", "telranorTesterDB.telranorComponentTbl",
                "telranorTesterDB.telranorPackEvent", "telranorTesterDB.telranorPKCodeTbl"}
            Exec("TRUNCATE TABLE " & table)
        Next
        Exec("INSERT INTO telranorTesterDB.telranorProdList (ItemCode,ProdCode,ItemName,FaceShot,EyeShot,ModelNum,TypeNum,ColorNum,Weight) " &
             "VALUES ('ITEM-F1',3,'페이스',6000,0,'1','1','0',120),('ITEM-E1',5,'아이',0,60000,'1','2','0',130)")
        Exec("INSERT INTO telranorTesterDB.telranorComponentTbl (ItemCode,ProdCode,ItemName,Barcode,Weight) VALUES ('ITEM-GEL',3,'젤','88000000001',80)")
    End Sub

    ''' <summary>A cartridge serial known to the tester tables, with its shot count.</summary>
    Public Sub Cart(serial As String, shots As Integer)
        Exec("INSERT INTO telranorTesterDB.telranorCartridgeTbl (Product_SN,Ct_Max_ShotCnt,Ct_Model,Ct_Abroad,Ct_Agency) VALUES (@p0,@p1,'M1','KR','A01')", serial, shots)
    End Sub

    Public Sub OrderRow(code As String, item As String, count As Integer, face As Integer, eye As Integer, Optional state As String = Nothing)
        Exec("INSERT INTO telranorOrderDB.telranorOrderTbl (Order_Code,Orderer_Name,Phone_Number,Item_Code,Item_Name,Item_Count,Apply_Face,Apply_Eye,release_state) " &
             "VALUES (@p0,'홍길동','010-0000-0000',@p1,@p1,@p2,@p3,@p4,@p5)", code, item, count, face, eye, state)
    End Sub
End Module
