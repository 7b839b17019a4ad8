Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class svgImages
        
        Friend Shared ReadOnly Property upload() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("upload", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_add_svg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_add_svg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_earth() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_earth", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_glasses() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_glasses", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_headphones() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_headphones", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_headset() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_headset", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_merge() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_merge", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_message() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_message", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_mobilephone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_mobilephone", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_monitor() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_monitor", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_smartphone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_smartphone", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_svg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_svg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property user_telephone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("user_telephone", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users_crowd() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users_crowd", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users_family() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users_family", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users_meeting() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users_meeting", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users_relation() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users_relation", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users_relation2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users_relation2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users4() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users4", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property users5() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("users5", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property utility_knife() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("utility_knife", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vacuum_cleaner() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vacuum_cleaner", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property van() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("van", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vector_circle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vector_circle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vector_curve_cubic() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vector_curve_cubic", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vector_curve_quadratic() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vector_curve_quadratic", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vector_ellipse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vector_ellipse", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vector_line() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vector_line", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vector_square() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vector_square", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vector_triangle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vector_triangle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property vending_machine() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("vending_machine", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property video_camera() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("video_camera", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property video_chat() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("video_chat", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property video_chat2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("video_chat2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property videotape() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("videotape", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property view_1_1() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("view_1_1", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property violin() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("violin", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property virus() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("virus", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property voice_recorder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("voice_recorder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property voodoo_doll() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("voodoo_doll", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property walkie_talkie() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("walkie_talkie", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wall_barbed_wire() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wall_barbed_wire", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wallet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wallet", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wallet_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wallet_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property warehouse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("warehouse", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property washing_powder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("washing_powder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property water() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("water", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property water_fish() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("water_fish", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property water_tap() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("water_tap", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property watering_can() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("watering_can", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property watering_can_half() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("watering_can_half", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wax_seal() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wax_seal", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wax_seal_broken() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wax_seal_broken", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property web() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("web", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property webcam() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("webcam", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wedding_rings() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wedding_rings", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property weight() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("weight", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property weight2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("weight2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wheat() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wheat", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wheel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wheel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wheel_loader() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wheel_loader", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wheelbarrow() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wheelbarrow", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wheelbarrow_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wheelbarrow_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wheelchair() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wheelchair", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property whistle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("whistle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property whistle_noise() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("whistle_noise", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wind_engine() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wind_engine", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wind_engine_offshore() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wind_engine_offshore", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wind_engines() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wind_engines", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property windmill() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("windmill", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_cd() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_cd", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_close() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_close", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_dialog() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_dialog", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_earth() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_earth", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_environment() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_environment", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_equalizer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_equalizer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_explorer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_explorer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_font() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_font", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_gear() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_gear", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_height() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_height", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_information() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_information", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_key() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_key", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_logon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_logon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_oscillograph() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_oscillograph", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_sidebar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_sidebar", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_size() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_size", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_split_hor() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_split_hor", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_split_ver() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_split_ver", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_star() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_star", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_test_card() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_test_card", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_time() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_time", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_touch() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_touch", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_warning() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_warning", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property window_width() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("window_width", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property windows() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("windows", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property windows_close() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("windows_close", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property windsock() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("windsock", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property windup_key() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("windup_key", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wine() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wine", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wine_bottle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wine_bottle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wine_glass() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wine_glass", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wlan_antenna() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wlan_antenna", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property wlan_router() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("wlan_router", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property woman() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("woman", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
