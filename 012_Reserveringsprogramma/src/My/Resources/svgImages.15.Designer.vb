Namespace My.Resources

    Partial Friend Class svgImages

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property switch_on() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("switch_on", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property switch2_off() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("switch2_off", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property switch2_on() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("switch2_on", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property switch3_off() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("switch3_off", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property switch3_on() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("switch3_on", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property sword() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("sword", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_at() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_at", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_copyright() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_copyright", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_dollar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_dollar", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_dollar_euro() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_dollar_euro", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_euro() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_euro", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_female() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_female", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_hash() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_hash", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_male() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_male", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_paragraph() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_paragraph", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_percent() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_percent", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_pound() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_pound", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_q() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_q", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_questionmark() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_questionmark", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_yen() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_yen", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property symbol_yuan() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("symbol_yuan", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property synagogue() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("synagogue", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property system() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("system", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tab_pane() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tab_pane", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property table() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("table", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property table_selection_all() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("table_selection_all", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property table_selection_block() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("table_selection_block", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property table_selection_cell() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("table_selection_cell", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property table_selection_column() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("table_selection_column", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property table_selection_range() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("table_selection_range", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property table_selection_row() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("table_selection_row", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property table_tennis_racket() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("table_tennis_racket", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tables() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tables", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tablet_computer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tablet_computer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tablet_computer_touch() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tablet_computer_touch", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tag", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tags() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tags", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tank() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tank", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tank_truck() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tank_truck", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tape_measure() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tape_measure", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tape_measure2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tape_measure2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property target() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("target", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property taxi() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("taxi", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tea_bag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tea_bag", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property teacher() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("teacher", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property teddy_bear() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("teddy_bear", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property telephone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("telephone", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property telephone_box() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("telephone_box", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property telephone2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("telephone2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property telescope() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("telescope", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property temple() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("temple", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tennis_ball() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tennis_ball", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tennis_racket() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tennis_racket", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tent() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tent", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property terrorist() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("terrorist", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property test_card() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("test_card", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_align_center() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_align_center", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_align_justified() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_align_justified", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_align_left() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_align_left", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_align_right() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_align_right", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_binary() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_binary", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_braille() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_braille", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_field() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_field", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_speaker() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_speaker", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property text_tree() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("text_tree", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property thermometer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("thermometer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property thermometer2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("thermometer2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property thought() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("thought", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property thread() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("thread", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property ticket() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ticket", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property timer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("timer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property toaster() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("toaster", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tobacco_pipe() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tobacco_pipe", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property toilet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("toilet", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property toilet_paper() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("toilet_paper", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tool_tip() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tool_tip", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property toolbox() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("toolbox", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tools() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tools", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tooth() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tooth", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tooth_carious() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tooth_carious", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property torii() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("torii", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property torpedo() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("torpedo", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property touch() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("touch", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tower_crane() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tower_crane", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tractor() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tractor", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property trafficlight_green() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("trafficlight_green", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property trafficlight_off() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("trafficlight_off", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property trafficlight_on() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("trafficlight_on", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property trafficlight_red() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("trafficlight_red", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property trafficlight_red_yellow() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("trafficlight_red_yellow", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property trafficlight_yellow() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("trafficlight_yellow", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tram() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tram", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tree() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tree", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property trojan_horse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("trojan_horse", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property trophy() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("trophy", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property truck() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("truck", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property truck_container() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("truck_container", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property truck_trailer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("truck_trailer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property truck2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("truck2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tv() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tv", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property tweezers() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("tweezers", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property typewriter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("typewriter", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property ufo() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ufo", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property umbrella_closed() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("umbrella_closed", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property umbrella_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("umbrella_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property undo() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("undo", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property uninstall() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("uninstall", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property university() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("university", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
