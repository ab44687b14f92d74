Public Class WebForm1
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Base name must match the embedded resource name, including the root namespace; satellite
    ''' assemblies are found relative to this page's assembly.
    ''' </summary>
    Protected gStrings As New System.Resources.ResourceManager( _
      "vbSatelliteSnippet.strings", GetType(WebForm1).Assembly)

    Protected WithEvents txtCurrency As System.Web.UI.WebControls.TextBox
    Protected WithEvents p1 As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblCurrency As System.Web.UI.WebControls.Label

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Localized text is set only on the first request; on postbacks the controls keep it through
    ''' view state.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here

        'On load, set the resources for spanish
        Dim userLang As String = If(Request.UserLanguages?(0), System.Globalization.CultureInfo.CurrentCulture.Name)

        'For testing: Comment out below line to return to standard browser behavior
        userLang = "es-MX"

        ' CurrentCulture controls number and currency formatting. CreateSpecificCulture turns
        ' a neutral name such as "es" into a specific culture.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(userLang)
        ' CurrentUICulture picks the satellite resource set that GetString reads. It must be
        ' set before the lookups below.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(userLang)

        If Not IsPostBack Then
            'Use the resource strings in the control objects
            head1.InnerHtml = gStrings.GetString("webform1.head1")
            p1.InnerHtml = gStrings.GetString("webform1.p1")
            sp1.InnerHtml = gStrings.GetString("webform1.sp1")
            sp2.InnerHtml = gStrings.GetString("webform1.sp2")
            butOK.Text = gStrings.GetString("webform1.butOK")
            butCancel.Value = gStrings.GetString("webform1.butCancel")
        End If
    End Sub

    Protected WithEvents butOK As System.Web.UI.WebControls.Button
    Protected WithEvents head1 As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents sp1 As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents butCancel As System.Web.UI.HtmlControls.HtmlInputButton

    ''' <summary>
    ''' Parsing and the "C" format both use the thread's CurrentCulture at the time of the click.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        'Display the resulting currency; an amount that is not a number clears it
        Dim amount As Double
        If Double.TryParse(txtCurrency.Text, amount) Then
            lblCurrency.Text = amount.ToString("C")
        Else
            lblCurrency.Text = ""
        End If
    End Sub

    Protected WithEvents sp2 As System.Web.UI.HtmlControls.HtmlGenericControl
End Class
