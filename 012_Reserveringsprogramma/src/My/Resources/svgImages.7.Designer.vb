Namespace My.Resources

    Partial Friend Class svgImages

        Friend Shared ReadOnly Property gauntlet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gauntlet", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property gauze_bandage() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gauze_bandage", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property gearwheel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gearwheel", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property gearwheels() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gearwheels", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property geiger_counter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("geiger_counter", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property genius() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("genius", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property ghost() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ghost", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property gift() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gift", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property girl() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("girl", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property glass_cracked() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("glass_cracked", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property glass_fork() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("glass_fork", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property globe() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("globe", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property goal() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("goal", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property goal_ball() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("goal_ball", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property goblet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("goblet", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property gold_bar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gold_bar", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property gold_bars() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gold_bars", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property goldfish() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("goldfish", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property golf_ball() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("golf_ball", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property golf_club_iron() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("golf_club_iron", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property golf_club_putter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("golf_club_putter", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property golf_club_wood() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("golf_club_wood", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property golf_flag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("golf_flag", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property gps() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gps", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graduate() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graduate", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graduation_hat() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graduation_hat", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graduation_hat2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graduation_hat2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property grand_piano() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("grand_piano", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_claw() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_claw", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_connection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_connection", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_connection_directed() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_connection_directed", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_fork() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_fork", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_fork2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_fork2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_from() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_from", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_node() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_node", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_self_loop() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_self_loop", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_square() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_square", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_star() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_star", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_to() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_to", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graph_triangle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graph_triangle", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property graphics_tablet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("graphics_tablet", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property grenade() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("grenade", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property guard() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("guard", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property guillotine() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("guillotine", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property guitar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("guitar", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property gun() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gun", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hair_dryer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hair_dryer", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hamburger() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hamburger", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hammer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hammer", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hammer2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hammer2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_card() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_card", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_count_four() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_count_four", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_count_one() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_count_one", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_count_three() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_count_three", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_count_zero() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_count_zero", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_drill() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_drill", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_fist2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_fist2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_four() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_four", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_gun() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_gun", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_money() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_money", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_offer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_offer", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_paper() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_paper", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_point_left() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_point_left", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_point_left2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_point_left2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_point_right() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_point_right", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_point_right2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_point_right2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_point_up() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_point_up", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_point_up2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_point_up2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_pump() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_pump", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_spread() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_spread", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_stop2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_stop2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_thumb_down() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_thumb_down", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_thumb_up() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_thumb_up", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_touch() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_touch", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_truck() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_truck", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_truck_bag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_truck_bag", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_truck_box() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_truck_box", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hand_truck_suitcase() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hand_truck_suitcase", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property handbag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("handbag", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property handcuffs() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("handcuffs", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property handheld_device() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("handheld_device", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property handsaw() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("handsaw", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property handshake() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("handshake", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hard_drive() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hard_drive", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hard_drive_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hard_drive_network", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hardhat() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hardhat", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hat() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hat", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hat2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hat2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property headphones() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("headphones", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property headset() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("headset", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property headstone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("headstone", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property heart() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("heart", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property heart_broken() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("heart_broken", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property heartbeat() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("heartbeat", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property helicopter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("helicopter", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property helmet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("helmet", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property help_earth() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("help_earth", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property history() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("history", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property history2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("history2", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hockey_puck() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hockey_puck", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hockey_stick() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hockey_stick", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property hole_punch() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("hole_punch", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property holmes() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("holmes", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property home_fire() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("home_fire", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property home_lock() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("home_lock", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property home_svg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("home_svg", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property home_water() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("home_water", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        Friend Shared ReadOnly Property horse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("horse", resourceCulture), DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
