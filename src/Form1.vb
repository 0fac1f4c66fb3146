Imports System.Threading
Imports System.Threading.Thread
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.ComboBox

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Declaration"

    ''' <summary>
    ''' The A alias sends the command as an ANSI string; the call returns an MCI error code, and
    ''' zero means success.
    ''' </summary>
    Public Declare Function s Lib "winmm.dll" Alias "mciSendStringA" (ByVal ab As String, ByVal ass As String, ByVal sz As Integer, ByVal aas As Integer) As Integer ' CD opening
    Dim cancelled As Boolean = False 'Bouton annuler
    Dim cancelftp As Boolean = False
    Dim burncancel As Boolean = False
    ''' <summary>
    ''' Each Process is created together with the form, so these fields are never Nothing before
    ''' their first Start.
    ''' </summary>
    Dim objdata As New Process 'Calcul du poids
    Dim objProcess As New Process 'Création de l'encodage
    Dim objframe As New Process : 'Création des images JPG
    Dim objinfo As New Process : 'Analyse les données du fichier ffmpeg
    Dim objinfo2 As New Process : 'Analyse les données du fichier ffmpeg
    Dim objdvd As New Process : 'Lancement de DVD Styler
    Dim objburn As New Process : 'Lancement de ImgBurn
    Dim objrip As New Process : 'Lancement du rip DVD
    Dim objripcd As New Process : 'Lancement du rip CD
    Dim objweb As New Process : 'Lancement du Web Uploader
    Dim objlufs As New Process : 'Lancement de Loudness Scanner
    Dim entrelace As String
    Dim tff As String
    Dim cropheight As String
    Dim cropwidth As String
    Dim croppixels As String
    Dim nom As String = "Shutter Encoder (GUI Version 7.2)"
    ''' <summary>
    ''' Shared fields belong to the class, not to one form, so other code can read or set them
    ''' without a Form1 reference, and every Form1 instance sees the same values.
    ''' </summary>
    Public Shared duree As String
    Public Shared tc As String
    Public Shared check As Boolean
    Dim disk As String
    Public Shared drive As String
    Public Shared tracks As String
    Dim webname As String
    Dim webnameext As String
    Dim analyselufs As String
    Dim analysedbfs As String
    Dim dnxhdwidth As String
    Dim pause As Boolean = False
    Dim uploadfile As String
    Dim destinationpath As String
    Public Shared dpisize As String
    ''' <summary>
    ''' WithEvents lets handlers on this form use Handles on the client's events. A WebClient runs
    ''' only one operation at a time, so a new upload must wait until the previous one finishes or
    ''' is cancelled.
    ''' </summary>
    Private WithEvents myFtpUploadWebClient As New System.Net.WebClient
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the designer components
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched, so components are released only on an explicit Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

End Class
