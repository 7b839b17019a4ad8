Namespace My.Resources
    
    Partial Friend Class svgImages
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signal_strength_3() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signal_strength_3", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signal_strength_4() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signal_strength_4", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signal_strength_5() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signal_strength_5", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signaling_disc() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signaling_disc", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signboard_closed() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signboard_closed", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signboard_empty() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signboard_empty", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signboard_for_rent() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signboard_for_rent", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signboard_for_sale() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signboard_for_sale", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signboard_open() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signboard_open", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signboard_sold() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signboard_sold", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signpost() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signpost", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signpost2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signpost2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property signpost3() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("signpost3", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sim_card() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sim_card", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property singer() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("singer", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sixpack_beer() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sixpack_beer", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sizes() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sizes", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property skateboard() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("skateboard", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property skin_cow() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("skin_cow", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property skin_tiger() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("skin_tiger", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property skull() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("skull", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property skull2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("skull2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sledge() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sledge", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property slider() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("slider", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property slingshot() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("slingshot", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property small_truck() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("small_truck", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property smartcard() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("smartcard", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property smartphone() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("smartphone", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property smartphone_cloud() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("smartphone_cloud", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sms() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sms", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property snowflake() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("snowflake", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property snowman() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("snowman", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property soap_dispenser() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("soap_dispenser", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property soccer_ball() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("soccer_ball", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property solar_panel() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("solar_panel", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_19_ascending() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_19_ascending", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_19_descending() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_19_descending", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_ascending() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_ascending", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_ascending2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_ascending2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_az_ascending() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_az_ascending", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_az_ascending2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_az_ascending2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_az_descending() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_az_descending", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_az_descending2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_az_descending2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_descending() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_descending", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_descending2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_descending2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_down() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_down", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_down_minus() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_down_minus", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_down_plus() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_down_plus", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_up() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_up", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_up_down() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_up_down", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_up_down_question() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_up_down_question", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_up_down2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_up_down2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_up_minus() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_up_minus", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sort_up_plus() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sort_up_plus", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spade() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spade", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spam() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spam", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property speech_balloon() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("speech_balloon", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property speech_balloon_answer() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("speech_balloon_answer", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property speech_balloon_question() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("speech_balloon_question", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spellcheck() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spellcheck", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spellcheck2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spellcheck2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spider() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spider", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spirit_level() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spirit_level", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sponge() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sponge", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spray_can() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spray_can", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed_cell() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed_cell", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed_chart() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed_chart", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed_column() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed_column", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed_data() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed_data", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed_row() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed_row", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed_sort_ascending() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed_sort_ascending", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed_sort_descending() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed_sort_descending", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spreadsheed_sum() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheed_sum", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property spy() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("spy", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property ssd_drive() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("ssd_drive", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stairs_down() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stairs_down", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stairs_up() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stairs_up", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property standby() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("standby", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stapler() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stapler", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property star() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("star", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property star_and_crescent() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("star_and_crescent", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property star_of_david() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("star_of_david", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property star2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("star2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property steering_wheel() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("steering_wheel", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stethoscope() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stethoscope", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sticky_note() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sticky_note", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sticky_note_text() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sticky_note_text", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stock_ticker() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stock_ticker", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stockbroker() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stockbroker", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stockbroker2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stockbroker2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stopwatch() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stopwatch", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stopwatch2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stopwatch2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property store() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("store", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property stroller() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("stroller", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property submarine() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("submarine", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property suitcase() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("suitcase", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property suitcase2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("suitcase2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sum() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sum", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sun() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sun", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sun_dimmed() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sun_dimmed", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sun_half() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sun_half", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property sunglasses() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("sunglasses", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property surgeon() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("surgeon", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property surveillance_camera() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("surveillance_camera", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property surveillance_camera2() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("surveillance_camera2", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property switch_off() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Dim obj As Object = ResourceManager.GetObject("switch_off", resourceCulture)
                Return CType(obj,Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
