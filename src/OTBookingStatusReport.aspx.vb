' Code-behind for the OT booking status report. On the first request it checks the session,
' prefills a three-day date range and loads the theatre list. It also exposes a page method that
' returns booking status rows for a date range and theatre. Both paths log exceptions through
' GenFunction: the page reports them with a client script, while the page method rethrows them.
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Web.SessionState
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports System.Web.Security
Imports System.Web.Profile
Imports System.Reflection
Imports Cylaza.Mediware.CAS.Domain
Partial Class Theatre_OTBookingStatusReport
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Dim _genFun As New GenFunction
    Dim _theaterBLL As New TheaterBLL
    Protected ReadOnly Property Profile() As DefaultProfile
        Get
            Return DirectCast(Context.Profile, DefaultProfile)
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return DirectCast(Context.ApplicationInstance, ASP.global_asax)
        End Get

    End Property
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' Postbacks skip this block, so the user's choices are not reset. For example, if today is
        ' the 10th, To becomes the 10th and From the 7th.
        If Not Page.IsPostBack Then
            Try
                _genFun.CheckSession()
                txtTo.Value = Date.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                txtFrom.Value = Date.Now.AddDays(-3).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                LoadTheatres()
            Catch ex As Exception
                _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
                _genFun.RunScript(Me, "ShowError('Error','Error On Page Load');", False)

            End Try
        End If
    End Sub
    Private Sub LoadTheatres()
        Dim dtbTheatres As DataTable = _theaterBLL.GetTheatreDetails("")
        ' Clearing first and inserting All after DataBind keeps All as the first option, with All
        ' as both its text and value. That value is what the theatre list holds when no specific
        ' theatre is chosen.
        Me.cmbTheatre.Items.Clear()
        Me.cmbTheatre.DataSource = dtbTheatres
        Me.cmbTheatre.DataTextField = "THC_DESC"
        Me.cmbTheatre.DataValueField = "TH_CODE"
        Me.cmbTheatre.DataBind()
        Me.cmbTheatre.Items.Insert(0, "All")
    End Sub
    ''' <summary>
    ''' The Show button's rows (column -> value), for From and To as the page shows them (dd/MM/yyyy).
    ''' </summary>
    <WebMethod(EnableSession:=True)>
    Public Shared Function GetBookingStatus(fromDate As String, toDate As String, theatre As String, detailed As Boolean) As List(Of Dictionary(Of String, Object))
        Dim genFun As New GenFunction
        Try
            ' EnableSession lets this shared method see the session that CheckSession uses.
            genFun.CheckSession()
            Dim culture = System.Globalization.CultureInfo.InvariantCulture
            ' ParseExact throws on any string not exactly in dd/MM/yyyy, and the catch below
            ' handles it.
            Dim table = New TheaterBLL().GetBookingStatus(Date.ParseExact(fromDate, "dd/MM/yyyy", culture), Date.ParseExact(toDate, "dd/MM/yyyy", culture), theatre, detailed)
            ' Each row becomes a dictionary keyed by column name; an empty table yields an empty
            ' list.
            Return table.Rows.Cast(Of DataRow).Select(Function(row) table.Columns.Cast(Of DataColumn).ToDictionary(Function(c) c.ColumnName, Function(c) row(c))).ToList()
        Catch ex As Exception
            genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' A bare Throw keeps the original stack trace after logging.
            Throw
        End Try
    End Function
End Class
