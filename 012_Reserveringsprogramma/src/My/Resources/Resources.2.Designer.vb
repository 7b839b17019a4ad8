#If _MyType = "WindowsForms" Then
    Namespace My.Resources
        
        '''<summary>
        '''  Een resourceklasse met sterke typen voor het opzoeken van gelokaliseerde tekenreeksen.
        '''</summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
         Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
        Friend Module Resources
            
            Private resourceMan As Global.System.Resources.ResourceManager
            
            Private resourceCulture As Global.System.Globalization.CultureInfo
            
            '''<summary>
            '''  Retourneert het in de cache opgeslagen ResourceManager-exemplaar dat door deze klasse wordt gebruikt.
            '''</summary>
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
            Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
                Get
                    If Object.ReferenceEquals(resourceMan, Nothing) Then
                        Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Reserveringsprogramma.Resources", GetType(Resources).Assembly)
                        resourceMan = temp
                    End If
                    Return resourceMan
                End Get
            End Property
            
            '''<summary>
            '''  Overschrijft de CurrentUICulture-eigenschap van de huidige thread voor alle
            '''  resource-tekenreekszoekopdrachten met behulp van deze sterk getypeerde resourceklasse.
            '''</summary>
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
            Friend Property Culture() As Global.System.Globalization.CultureInfo
                Get
                    Return resourceCulture
                End Get
                Set
                    resourceCulture = value
                End Set
            End Property
        End Module
    End Namespace
#End If
