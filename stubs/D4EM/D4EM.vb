' Stand-in for the outside library D4EM (not served; its download servers cannot be reached here).
' Plain: it names the layer specifications, regions and projects the program uses; the download
' calls fetch nothing, so the caller finds no downloaded layer and says so.
Imports DotSpatial.Projections

Namespace D4EM.Data
    Public Class LayerSpecification
        Public ReadOnly Property Tag As String
        Public Sub New(tag As String)
            Me.Tag = tag
        End Sub
    End Class

    Public Class Region
        ''' <summary>
        ''' Neither the region specification nor the keys are kept, so no area is ever chosen for a
        ''' download.
        ''' </summary>
        Public Sub New(regionSpecification As LayerSpecification, keys As String)
        End Sub

        Public Class RegionTypes
            Public Shared ReadOnly huc8 As New LayerSpecification("huc8")
            Public Shared ReadOnly huc12 As New LayerSpecification("huc12")
        End Class
    End Class

    Public Class Project
        ''' <summary>
        ''' None of the arguments is kept, so no projection, cache folder or project folder reaches
        ''' the download calls, and no folder is created.
        ''' </summary>
        Public Sub New(desiredProjection As ProjectionInfo, cacheFolder As String, projectFolder As String, region As Region,
                       clip As Boolean, merge As Boolean, getEvenIfCached As Boolean, cacheOnly As Boolean)
        End Sub
    End Class
End Namespace

Namespace D4EM.Data.Source
    Public Class BASINS
        Public Class LayerSpecifications
            Public Class core31
                Public Shared ReadOnly all As New LayerSpecification("core31")
            End Class
            Public Class Census
                Public Shared ReadOnly all As New LayerSpecification("census")
            End Class
            Public Shared ReadOnly dem As New LayerSpecification("dem")
            Public Shared ReadOnly DEMG As New LayerSpecification("demg")
            Public Shared ReadOnly giras As New LayerSpecification("giras")
            Public Shared ReadOnly huc12 As New LayerSpecification("huc12")
            Public Shared ReadOnly lstoret As New LayerSpecification("lstoret")
            Public Shared ReadOnly NED As New LayerSpecification("ned")
            Public Shared ReadOnly nhd As New LayerSpecification("nhd")
            Public Shared ReadOnly pcs3 As New LayerSpecification("pcs3")
        End Class

        ''' <summary>
        ''' Returns at once, so saveFolder stays as it was and the caller finds no layer there.
        ''' </summary>
        Public Shared Sub GetBASINS(project As Project, saveFolder As String, huc8 As String, dataType As LayerSpecification)
        End Sub
    End Class

    Public Class USGS_Seamless
        Public Class LayerSpecifications
            Public Class NLCD1992
                Public Shared ReadOnly LandCover As New LayerSpecification("nlcd1992")
            End Class
            Public Class NLCD2001
                Public Shared ReadOnly LandCover As New LayerSpecification("nlcd2001")
                Public Shared ReadOnly Canopy As New LayerSpecification("nlcd2001canopy")
                Public Shared ReadOnly Impervious As New LayerSpecification("nlcd2001impervious")
            End Class
            Public Class NLCD2006
                Public Shared ReadOnly LandCover As New LayerSpecification("nlcd2006")
                Public Shared ReadOnly Impervious As New LayerSpecification("nlcd2006impervious")
            End Class
            Public Class NED
                Public Shared ReadOnly OneArcSecond As New LayerSpecification("ned1")
                Public Shared ReadOnly OneThirdArcSecond As New LayerSpecification("ned13")
            End Class
        End Class

        Public Shared Sub Execute(project As Project, saveFolder As String, dataType As LayerSpecification)
        End Sub
    End Class

    Public Class NHDPlus
        Public Class LayerSpecifications
            Public Shared ReadOnly CatchmentGrid As New LayerSpecification("cat")
            Public Shared ReadOnly CatchmentPolygons As New LayerSpecification("catchment")
            Public Shared ReadOnly ElevationGrid As New LayerSpecification("elev_cm")
            Public Shared ReadOnly FlowAccumulationGrid As New LayerSpecification("fac")
            Public Shared ReadOnly FlowDirectionGrid As New LayerSpecification("fdr")
            Public Shared ReadOnly SlopeGrid As New LayerSpecification("slope")
            Public Class Hydrography
                Public Shared ReadOnly Area As New LayerSpecification("nhdarea")
                Public Shared ReadOnly Flowline As New LayerSpecification("nhdflowline")
                Public Shared ReadOnly Line As New LayerSpecification("nhdline")
                Public Shared ReadOnly Point As New LayerSpecification("nhdpoint")
                Public Shared ReadOnly Waterbody As New LayerSpecification("nhdwaterbody")
            End Class
            Public Class HydrologicUnits
                Public Shared ReadOnly RegionPolygons As New LayerSpecification("huc2")
                Public Shared ReadOnly SubBasinPolygons As New LayerSpecification("huc8")
                Public Shared ReadOnly SubWatershedPolygons As New LayerSpecification("huc12")
                Public Shared ReadOnly WatershedPolygons As New LayerSpecification("huc10")
            End Class
        End Class

        ''' <summary>
        ''' The catchment clipping flag and the list of layer types are ignored, like every other
        ''' argument.
        ''' </summary>
        Public Shared Sub GetNHDPlus(project As Project, saveFolder As String, huc8 As String, clipCatchments As Boolean, dataTypes As LayerSpecification())
        End Sub
    End Class
End Namespace
