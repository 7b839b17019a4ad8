Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class svgImages

        Friend Shared ReadOnly Property hospital() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hospital", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property hot_air_balloon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hot_air_balloon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property hotel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hotel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property hourglass() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hourglass", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property house() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("house", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property house_framework() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("house_framework", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property houses() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("houses", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property html_tag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("html_tag", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property html_tag2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("html_tag2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property i_beam() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("i-beam", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property i_beams() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("i-beams", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property ice_cream() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ice_cream", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property ice_cream2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ice_cream2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property icecube() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("icecube", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property id_badge() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("id_badge", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property id_card() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("id_card", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property id_cards() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("id_cards", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property igloo() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("igloo", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property inbox() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("inbox", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property inbox_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("inbox_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property inbox_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("inbox_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property inbox_into() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("inbox_into", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property inbox_out() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("inbox_out", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property indent_decrease() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("indent_decrease", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property indent_increase() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("indent_increase", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property index() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("index", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property index2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("index2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property industrial_machine() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("industrial_machine", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property industrial_robot() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("industrial_robot", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property information() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("information", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property infusion_drip() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("infusion_drip", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property injection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("injection", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property inkpot() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("inkpot", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property install() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("install", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property invoice() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("invoice", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property invoice_dollar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("invoice_dollar", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property invoice_euro() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("invoice_euro", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property jackhammer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("jackhammer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property jar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("jar", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property jar_coffee_bean() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("jar_coffee_bean", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property jar_cookies() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("jar_cookies", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property jar_earth() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("jar_earth", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property jerrycan() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("jerrycan", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property joystick() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("joystick", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property judge() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("judge", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property key() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("key", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property key2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("key2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property key3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("key3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property key3_2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("key3_2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_0() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_0", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_1() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_1", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_4() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_4", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_5() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_5", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_6() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_6", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_7() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_7", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_8() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_8", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_9() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_9", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_a() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_a", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_b() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_b", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_c() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_c", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_clock() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_clock", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_d() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_d", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_down() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_down", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_e() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_e", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_enter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_enter", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_f() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_f", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_g() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_g", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_h() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_h", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_i() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_i", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_j() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_j", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_k() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_k", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_l() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_l", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_left() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_left", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_m() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_m", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_minus() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_minus", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_n() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_n", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_o() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_o", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_p() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_p", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_plus() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_plus", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_q() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_q", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_r() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_r", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_right() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_right", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_s() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_s", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_shift() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_shift", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_speaker() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_speaker", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_t() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_t", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_u() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_u", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_up() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_up", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_v() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_v", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_w() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_w", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_x() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_x", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_y() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_y", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_key_z() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_key_z", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyboard_wireless() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyboard_wireless", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keyhole() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keyhole", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keypad() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keypad", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property keys() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("keys", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property kidney_dish() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("kidney_dish", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property knife() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("knife", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property knife_fork() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("knife_fork", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property knife_fork_spoon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("knife_fork_spoon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property knot() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("knot", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property ladder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ladder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
