Namespace My.Resources
    
    Partial Friend Class svgImages
        
        Friend Shared ReadOnly Property safety_pin_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("safety_pin_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sailboat() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sailboat", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sales_quotation() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sales_quotation", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property satellite() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("satellite", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property satellite_dish() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("satellite_dish", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sausage() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sausage", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property save_as() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("save_as", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scales() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scales", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scalpel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scalpel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scanner() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scanner", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property school() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("school", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property schoolboy() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("schoolboy", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property schoolbus() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("schoolbus", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property schoolbus2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("schoolbus2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scientist() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scientist", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scooter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scooter", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property score_board() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("score_board", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property screwdriver() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("screwdriver", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scroll() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scroll", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scroll_bar_horizontal() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scroll_bar_horizontal", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scroll_bar_vertical() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scroll_bar_vertical", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property scroll2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("scroll2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sd_card() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sd_card", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property security_agent() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("security_agent", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property security_badge() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("security_badge", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property selection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("selection", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property selection_delete() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("selection_delete", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property selection_find() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("selection_find", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property selection_recycle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("selection_recycle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property selection_refresh() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("selection_refresh", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property selection_view() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("selection_view", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property senior_citizen() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("senior_citizen", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property senior_citizen2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("senior_citizen2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_client() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_client", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_client_exchange() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_client_exchange", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_cloud() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_cloud", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_document() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_document", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_earth() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_earth", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_from_client() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_from_client", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_id_card() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_id_card", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_into() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_into", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_mail() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_mail", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_mail_download() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_mail_download", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_mail_upload() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_mail_upload", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_out() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_out", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server_to_client() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server_to_client", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property server2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("server2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property service_bell() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("service_bell", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property set_square() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("set_square", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property settings_online() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("settings_online", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sewing_machine() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sewing_machine", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_circle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_circle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_ellipse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_ellipse", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_hexagon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_hexagon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_octagon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_octagon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_pentagon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_pentagon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_rectangle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_rectangle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_rhomb() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_rhomb", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_square() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_square", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shape_triangle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shape_triangle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shapes() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shapes", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property share() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("share", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shelf_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shelf_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shelf_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shelf_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shield() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shield", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ship1() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ship1", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ship2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ship2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ships_wheel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ships_wheel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shopping_bag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shopping_bag", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shopping_bag_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shopping_bag_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shopping_basket() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shopping_basket", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shopping_basket_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shopping_basket_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shopping_cart() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shopping_cart", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shopping_cart_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shopping_cart_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shopping_cart2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shopping_cart2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shower_gel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shower_gel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property showicons() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("showicons", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shredder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shredder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shutter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shutter", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property shuttlecock() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shuttlecock", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sickle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sickle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_forbidden() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_forbidden", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_stop() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_stop", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_warning() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_warning", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_warning_biohazard() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_warning_biohazard", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_warning_flammable() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_warning_flammable", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_warning_harmful() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_warning_harmful", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_warning_radiation() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_warning_radiation", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_warning_toxic() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_warning_toxic", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_warning_voltage() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_warning_voltage", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_warning2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_warning2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sign_yield() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sign_yield", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_aqua() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_aqua", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_blue() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_blue", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_checkered() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_checkered", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_green() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_green", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_orange() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_orange", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_pink() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_pink", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_purple() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_purple", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_red() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_red", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_flag_yellow() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_flag_yellow", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_strength_0() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_strength_0", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_strength_1() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_strength_1", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        Friend Shared ReadOnly Property signal_strength_2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("signal_strength_2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
    End Class
End Namespace
