' Stands in for the Crystal Reports ActiveX control (AxCrystal.AxCrystalReport) and the Crystal enums
' the code uses. The report renderer is not rebuilt: the control shows nothing and renders nothing.
' Setting Action = 1 writes one text file, the print request, naming the report file, the destination,
' the preview's print, print-setup and export buttons, the printer, the print file, the selection
' formula, the data files and the formulas it was given:
' - with Destination crptToFile, into the folder of PrintFileName;
' - otherwise into the fixed output folder LorreNor-Crystal under the system temp folder
'   (Path.GetTempPath, e.g. /tmp/LorreNor-Crystal).
' The file is named <report base name>_<yyyyMMdd-HHmmss>_<n>.txt, n counting up from 1 to a free name.

Namespace Crystal

    Public Enum DestinationConstants
        crptToWindow = 0
        crptToPrinter = 1
        crptToFile = 2
    End Enum

    Public Enum WindowStateConstants
        crptMaximized = 2
    End Enum

End Namespace

Namespace AxCrystal

    ''' <summary>
    ''' Holds the indexed properties DataFiles and Formulas. They sit in a base class because VB hides
    ''' a property's accessors, while the code also calls set_DataFiles and set_Formulas by name:
    ''' AxCrystalReport declares those two.
    ''' </summary>
    Public Class AxCrystalReportBase
        Inherits Control

        ' Each value under its name, in the order first given: "DataFiles(0)", or with a subreport
        ' selected "Scadenze: DataFiles(0)".
        Protected ReadOnly Indexed As New System.Collections.Specialized.OrderedDictionary
        Protected m_SubreportToChange As String = ""

        Private Function Key(ByVal kind As String, ByVal Index As Short) As String
            Key = kind & "(" & Index & ")"
            If m_SubreportToChange <> "" Then Key = m_SubreportToChange & ": " & Key
        End Function

        Public Property DataFiles(ByVal Index As Short) As String
            Get
                Return Indexed(Key("DataFiles", Index))
            End Get
            Set(ByVal value As String)
                Indexed(Key("DataFiles", Index)) = value
            End Set
        End Property

        Public Property Formulas(ByVal Index As Short) As String
            Get
                Return Indexed(Key("Formulas", Index))
            End Get
            Set(ByVal value As String)
                Indexed(Key("Formulas", Index)) = value
            End Set
        End Property

    End Class

    Public Class AxCrystalReport
        Inherits AxCrystalReportBase
        Implements ISupportInitialize

        Private Shared ReadOnly OutputFolder As String = Path.Combine(Path.GetTempPath(), "LorreNor-Crystal")

        Public Sub New()
            ' Invisible at run time, like the control it stands in for.
            Visible = False
            Reset()
        End Sub

        ''' <summary>
        ''' The state the form's resources give (may be Nothing); nothing of it is used.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property ReportFileName As String
        Public Property SelectionFormula As String
        Public Property Destination As Crystal.DestinationConstants
        Public Property WindowState As Crystal.WindowStateConstants
        Public Property WindowShowPrintBtn As Boolean
        Public Property WindowShowPrintSetupBtn As Boolean
        Public Property WindowShowExportBtn As Boolean
        Public Property CopiesToPrinter As Short
        Public Property PrintFileName As String
        Public Property PrintFileType As Integer
        Public Property PrinterName As String
        Public Property PrinterDriver As String
        Public Property PrinterPort As String

        ''' <summary>
        ''' DataFiles and Formulas set while this names a subreport belong to that subreport; ""
        ''' goes back to the main report.
        ''' </summary>
        Public Property SubreportToChange As String
            Get
                Return m_SubreportToChange
            End Get
            Set(ByVal value As String)
                m_SubreportToChange = value
            End Set
        End Property

        ''' <summary>
        ''' A print runs to its end inside Action, so none is ever found running: always 0.
        ''' </summary>
        Public ReadOnly Property Status As Short
            Get
                Return 0
            End Get
        End Property

        Public Shadows Sub set_DataFiles(ByVal Index As Short, ByVal value As String)
            DataFiles(Index) = value
        End Sub

        Public Shadows Sub set_Formulas(ByVal Index As Short, ByVal value As String)
            Formulas(Index) = value
        End Sub

        ''' <summary>
        ''' The report file is not opened, so no subreport is known.
        ''' </summary>
        Public Function GetNSubreports() As Short
            Return 0
        End Function

        Public Function GetNthSubreportName(ByVal i As Short) As String
            Throw New ArgumentOutOfRangeException("i", "The report has no subreport " & i & ".")
        End Function

        Public Sub Reset()
            Indexed.Clear()
            m_SubreportToChange = ""
            ReportFileName = ""
            SelectionFormula = ""
            Destination = Crystal.DestinationConstants.crptToWindow
            WindowState = 0
            WindowShowPrintBtn = True
            WindowShowPrintSetupBtn = True
            WindowShowExportBtn = True
            CopiesToPrinter = 1
            PrintFileName = ""
            PrintFileType = 0
            PrinterName = ""
            PrinterDriver = ""
            PrinterPort = ""
        End Sub

        ''' <summary>
        ''' 1 runs the print, which here writes the print request file; errors are thrown to the caller.
        ''' </summary>
        Public WriteOnly Property Action As Short
            Set(ByVal value As Short)
                If value = 1 Then WriteRequest()
            End Set
        End Property

        Private Sub WriteRequest()
            Dim folder As String
            If Destination = Crystal.DestinationConstants.crptToFile Then
                folder = Path.GetDirectoryName(Path.GetFullPath(PrintFileName))
            Else
                folder = OutputFolder
                Directory.CreateDirectory(folder)
            End If

            Dim stamp As String = DateTime.Now.ToString("yyyyMMdd-HHmmss")
            Dim fileName As String
            Dim n As Integer = 0
            Do
                n += 1
                fileName = Path.Combine(folder, Path.GetFileNameWithoutExtension(ReportFileName) & "_" & stamp & "_" & n & ".txt")
            Loop While File.Exists(fileName)

            Dim text As New System.Text.StringBuilder
            text.AppendLine("ReportFileName=" & ReportFileName)
            text.AppendLine("Destination=" & Destination.ToString())
            text.AppendLine("WindowShowPrintBtn=" & WindowShowPrintBtn)
            text.AppendLine("WindowShowPrintSetupBtn=" & WindowShowPrintSetupBtn)
            text.AppendLine("WindowShowExportBtn=" & WindowShowExportBtn)
            text.AppendLine("PrinterName=" & PrinterName)
            text.AppendLine("PrinterDriver=" & PrinterDriver)
            text.AppendLine("PrinterPort=" & PrinterPort)
            text.AppendLine("CopiesToPrinter=" & CopiesToPrinter)
            text.AppendLine("PrintFileName=" & PrintFileName)
            text.AppendLine("PrintFileType=" & PrintFileType)
            text.AppendLine("SelectionFormula=" & SelectionFormula)
            For Each entry As System.Collections.DictionaryEntry In Indexed
                text.AppendLine(entry.Key & "=" & entry.Value)
            Next
            File.WriteAllText(fileName, text.ToString())
        End Sub

    End Class

End Namespace
