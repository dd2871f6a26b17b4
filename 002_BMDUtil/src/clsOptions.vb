' Holds the user's settings for the BMD, BMD2 and HydroLink libraries and pushes them into those
' libraries' shared, class-level settings. The constructor fills in defaults and applies them at
' once, so creating any instance changes the live library configuration. Edits to the properties,
' such as from a property grid, take effect only after SetProperties is called. Clone copies every
' property into a new instance, but building that instance first re-applies the defaults.
Imports System.ComponentModel
Imports BMD2Net

Public Class clsOptions

   Public Sub New()
      'Set defaults
      Me.BMD_Optimization = False
      Me.BMD2_LogLevel = clsBMD2.enumLogLevelThreshold.None
      Me.BMD2_Optimization = clsBMD2.enumOptimization.OnClose
      Me.BMD2_OnCloseAlgorithm = clsBMD2.enumOnCloseAlgorithm.ByVariable
      Me.BMD2_FileAccessMethod = clsBMD2.enumFileAccessMethod.Mapped
      ' Megabytes; SetProperties sends 256 as "256MB".
      Me.BMD2_MaxViewBufferSize = 256
      Me.BMD2_MinTVSViewFrames = 1
      Me.BMD2_MaxTVSViewFrames = 500
      Me.BMD2_MinVSTViewFrames = 1
      Me.BMD2_MaxVSTViewFrames = 500
      Me.BMD2_MaxThreads = 1
      Me.HYD_Debug = False
      'Apply defaults
      Me.SetProperties()
   End Sub

   Public Function Clone() As clsOptions
      ' New runs the constructor, which pushes defaults to clsBMD2, clsBMD and clsHydroLink before
      ' any value is copied. Call SetProperties afterwards on whichever instance should be in
      ' effect.
      Dim opn As New clsOptions
      With opn
         .BMD_Optimization = Me.BMD_Optimization
         .BMD2_OnCloseAlgorithm = Me.BMD2_OnCloseAlgorithm
         .BMD2_FileAccessMethod = Me.BMD2_FileAccessMethod
         .BMD2_LogLevel = Me.BMD2_LogLevel
         .BMD2_MaxThreads = Me.BMD2_MaxThreads
         .BMD2_MaxTVSViewFrames = Me.BMD2_MaxTVSViewFrames
         .BMD2_MaxViewBufferSize = Me.BMD2_MaxViewBufferSize
         .BMD2_MaxVSTViewFrames = Me.BMD2_MaxVSTViewFrames
         .BMD2_MinTVSViewFrames = Me.BMD2_MinTVSViewFrames
         .BMD2_MinVSTViewFrames = Me.BMD2_MinVSTViewFrames
         .BMD2_Optimization = Me.BMD2_Optimization
         .HYD_Debug = Me.HYD_Debug
      End With
      Return opn
   End Function

   ''' <summary>
   ''' Writes to static members of the library classes, so the last instance to call this decides
   ''' the settings for the whole process.
   ''' </summary>
   Public Sub SetProperties()
      clsBMD2.OnCloseAlgorithm = Me.BMD2_OnCloseAlgorithm
      clsBMD2.FileAccessMethod = Me.BMD2_FileAccessMethod
      clsBMD2.LogLevelThreshold = Me.BMD2_LogLevel
      ' Numeric settings go in as strings under fixed key names.
      clsBMD2.Property("MAXTHREADS") = Me.BMD2_MaxThreads.ToString()
      ' The unit is appended to the number, so 256 becomes "256MB" and 0 becomes "0MB".
      clsBMD2.Property("MAXVIEWBUFFERSIZE") = Me.BMD2_MaxViewBufferSize & "MB"
      clsBMD2.Property("MINTVSVIEWFRAMES") = Me.BMD2_MinTVSViewFrames.ToString()
      clsBMD2.Property("MAXTVSVIEWFRAMES") = Me.BMD2_MaxTVSViewFrames.ToString()
      clsBMD2.Property("MINVSTVIEWFRAMES") = Me.BMD2_MinVSTViewFrames.ToString()
      clsBMD2.Property("MAXVSTVIEWFRAMES") = Me.BMD2_MaxVSTViewFrames.ToString()
      clsBMD.Optimization = Me.BMD_Optimization
      ' IIf evaluates both branches and returns Object, so the chosen enum value is converted with
      ' CUInt before it is assigned.
      clsHydroLink.DebugMode = CUInt(IIf(Me.HYD_Debug, clsHydroLink.enumDebugMode.Debug, clsHydroLink.enumDebugMode.Release))
   End Sub

   ''' <summary>
   ''' Category groups properties under a heading in a PropertyGrid, and DisplayName sets the label
   ''' shown there. The leading space in " 1." to " 9." lets those labels sort ahead of "10." when
   ''' the grid sorts by name.
   ''' </summary>
   <Category("BMD Settings")>
   <Description("If True, will prompt to perform BMD optimization. This will double the size of the BMD file but increase display performance. This is experimental and not supported by all applications.")>
   <DisplayName(" 1. Optimization:")>
   Public Property BMD_Optimization() As Boolean

   <Category("BMD2 Settings")>
   <Description("Select type of information placed in log files.")>
   <DisplayName(" 1. Log Level:")>
   Public Property BMD2_LogLevel() As clsBMD2.enumLogLevelThreshold

   <Category("BMD2 Settings")>
   <Description("Select optimization method when creating new file. (OnRead on valid when reading existing, unoptimized files)")>
   <DisplayName(" 2. Optimization:")>
   Public Property BMD2_Optimization() As clsBMD2.enumOptimization

   <Category("BMD2 Settings")>
   <Description("Select type of algorithm to use during optimization (only if Optimization set to OnClose).")>
   <DisplayName(" 3. Close Algorithm:")>
   Public Property BMD2_OnCloseAlgorithm() As clsBMD2.enumOnCloseAlgorithm

   <Category("BMD2 Settings")>
   <Description("Select type of file access method to use.")>
   <DisplayName(" 4. File Access Method:")>
   Public Property BMD2_FileAccessMethod() As clsBMD2.enumFileAccessMethod

   <Category("BMD2 Settings")>
   <Description("Enter number of MB for maximum size of view buffer. Set to 0 to not impose a limit.")>
   <DisplayName(" 5. Max View Buffer Size:")>
   Public Property BMD2_MaxViewBufferSize() As Integer

   <Category("BMD2 Settings")>
   <Description("Enter minimum number of VST frames per view.")>
   <DisplayName(" 6. Min VST View Frames:")>
   Public Property BMD2_MinVSTViewFrames() As Integer

   <Category("BMD2 Settings")>
   <Description("Enter maximum number of VST frames per view.")>
   <DisplayName(" 7. Max VST View Frames:")>
   Public Property BMD2_MaxVSTViewFrames() As Integer

   <Category("BMD2 Settings")>
   <Description("Enter minimum number of TVS frames per view.")>
   <DisplayName(" 8. Min TVS View Frames:")>
   Public Property BMD2_MinTVSViewFrames() As Integer

   <Category("BMD2 Settings")>
   <Description("Enter maximum number of TVS frames per view.")>
   <DisplayName(" 9. Max TVS View Frames:")>
   Public Property BMD2_MaxTVSViewFrames() As Integer

   <Category("BMD2 Settings")>
   <Description("Enter integer number of threads to use during optimization.")>
   <DisplayName("10. Max Threads:")>
   Public Property BMD2_MaxThreads() As Integer

   <Category("HYD Settings")>
   <Description("If True will generate a debug log file.")>
   <DisplayName(" 1. Debug Log:")>
   Public Property HYD_Debug() As Boolean


End Class
