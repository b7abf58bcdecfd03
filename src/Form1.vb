' Windows Forms window, split as a designer-generated partial class, that declares its buttons,
' labels and text boxes together with a large pool of public numeric, string and array fields.
' These fields have no local scope, so any member of the class, or any code holding the form,
' reads and writes the same values, and their current contents depend on the order in which that
' code runs. The constructor builds the controls, and Dispose releases the component container
' before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls through Handles clauses, and assigning a
    ''' new control to the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Button6 As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents DetphToLength As Label
    Friend WithEvents DtoL As TextBox
    Friend WithEvents MinTp As Label
    Friend WithEvents MinP As TextBox
    Friend WithEvents MaxP As TextBox
    Friend WithEvents MaxTp As Label
    Friend WithEvents MaxPeriod As TextBox
    Friend WithEvents MaxT As Label
    Friend WithEvents MinPeriod As TextBox
    Friend WithEvents MinT As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Profile As TextBox
    Friend WithEvents L13M As Label
    Friend WithEvents ShowV As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents ShowP As TextBox
    Friend WithEvents Label19 As Label

    ''' <summary>
    ''' Stays Nothing until code assigns a Graphics object, so drawing through it before then raises
    ''' NullReferenceException.
    ''' </summary>
    Public gBem As Graphics
    Public k As Double
    Public L As Double
    Public C As Double
    Public Cg As Double
    Public k3 As Double
    Public L3 As Double
    Public C3 As Double
    Public Cg3 As Double
    Public kd As Double
    Public H3 As Double
    Public kh As Double
    Public C_Stokes As Double
    Public L_Hyper As Double
    Public C_Hyper As Double
    Public Ce As Double
    Public omega As Double
    Public tc As Double
    Public Leff As Double
    Public Teff As Double
    Public Hd As Double
    Public kk As Double
    Public k1 As Double
    Public k1h As Double
    Public k1h1 As Double
    Public delta As Double
    Public ht As Double
    Public d As Double
    Public H As Double
    Public TT As Double
    Public ep As Double
    Public time As Double
    Public dt As Double
    Public xf1 As Double

    Public xf2 As Double
    Public PM As Double
    Public PE As Double
    Public PTT As Double
    Public PPV As Double
    Public PVV As Double
    Public PP As Double
    Public Ux As Double
    Public Wz As Double
    Public xls As Double
    Public slope As Double

    Public ScaleM As Double
    Public xr As Double
    Public zr As Double
    Public Wtype As String
    Public str As String
    ''' <summary>
    ''' In VB.NET one As clause types every name in the list, so both Vyn and Pyn are String, and
    ''' the same holds for the Integer and Double lists below.
    ''' </summary>
    Public Vyn, Pyn As String
    Public Ewave As Double
    Public U As Double
    Public mu As Double
    Public pi As Double = Math.PI
    ''' <summary>
    ''' Field initializers run in declaration order, so pi is already set here: pi2 ≈ 6.2832 and p2i
    ''' ≈ 1.5708.
    ''' </summary>
    Public pi2 As Double = pi * 2.0
    Public p2i As Double = pi / 2.0

    Public n1, n2, n3, n4, np, nfr1, nfr2, index As Integer
    Public n11, n21, n31, n41, np2, np3, ns, ns2, ns3, nfr As Integer
    Public tmin, tmax As Double
    Public xjj, zjj, sj, sjj, hh, gg, ck, h1, h2, g1, g2 As Double
    Public xx, zz, xi, zi, xj, zj, xii, zii, x1, x2 As Double
    Public z1, z2, xe1, xe2, ze1, ze2, r, t, az, sn, cs As Double
    Public al1, al2, al3, x11, z11, x22, z22 As Double
    Public rm1, rm2, a1, a2, aa, bb, c1, d1, rrp, rw As Double
    Public xj1, zj1, xj2, zj2, sj1, sj2, sjd1, hw2, hw1 As Double
    Public inn, js, je, j1, j2, i, j, ii, jj, i1, i2, ix, iz As Integer
    Public jd1, jj1, n1x, n2x, n3x, n4x As Integer
    Public zg As Double = 0.57735
    Public id As Integer = 4
    Public nspec, ismooth As Integer
    ''' <summary>
    ''' The bound 1024 is the upper index, so each array holds 1025 elements, indexed 0 through
    ''' 1024.
    ''' </summary>
    Public S0 As Double() = New Double(1024) {}
    Public random As Double() = New Double(1024) {}
    Public dot As Integer = 6
    ''' <summary>
    ''' These arrays are declared without a size and stay Nothing until code allocates them, so they
    ''' must be created before any indexing.
    ''' </summary>
    Public x, z, s, b, f2x, f2z, f2s, an, xn, zn As Double()
    Public ggg, hhh, hg, Ainv As Double(,)
    Public za, zb, f1, f1b, f2, f2b, f3, f3b, f4, f4b As Double()
    Public gamma, alpha, beta, tpeak, fpeak, c1j, c2j, sigma As Double
    Public f, f0, ff1, ff2 As Double
    Public df As Double
    Public eps As Double = 0.0000002
    Public FL, dFL, pivot, ratio As Double
    Public gr As Double = 9.81
    Public tw As IO.TextWriter, tr As IO.TextReader
    Public pen As New Pen(Color.Blue)
    Public brush As New SolidBrush(Color.Black)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call, where disposing is True,
            ' and only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally, so the base form is released even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
