Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Class svgImages

        Friend Shared ReadOnly Property battery_status5() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("battery_status5", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property beaker() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("beaker", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property beaker2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("beaker2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bear() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bear", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bed() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bed", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bed_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bed_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property beer_bottle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("beer_bottle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property beer_garden_table() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("beer_garden_table", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property beer_glass() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("beer_glass", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property beer_mug() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("beer_mug", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bell() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bell", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bell2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bell2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property beverage_can() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("beverage_can", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property beverage_can_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("beverage_can_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bible() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bible", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bicycle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bicycle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bicyclist() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bicyclist", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property billboard_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("billboard_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property binocular() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("binocular", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bird() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bird", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property blackboard() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("blackboard", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property blender() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("blender", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property blood_bag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("blood_bag", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property blot() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("blot", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property body_scale() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("body_scale", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bolt() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bolt", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bomb() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bomb", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bomb2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bomb2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bone", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property book() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("book", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property book_bookmark() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("book_bookmark", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property book_headphones() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("book_headphones", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property book_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("book_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property book_telephone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("book_telephone", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property book2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("book2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bookkeeper() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bookkeeper", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bookmark() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bookmark", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bookmarks() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bookmarks", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property books() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("books", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property boombox() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("boombox", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bottle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bottle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bottle_bubbles() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bottle_bubbles", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bottle_crate() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bottle_crate", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bottle_of_pills() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bottle_of_pills", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bow_tie() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bow_tie", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bowl() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bowl", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bowling_ball() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bowling_ball", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bowling_pin() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bowling_pin", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bowling_pins() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bowling_pins", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property box_closed() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("box_closed", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property box_into() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("box_into", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property box_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("box_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property box_out() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("box_out", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property box_software() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("box_software", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property box_surprise() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("box_surprise", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property box_tall() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("box_tall", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property boxing_glove() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("boxing_glove", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property boy() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("boy", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property brain() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("brain", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property breakfast_egg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("breakfast_egg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property breakpoint() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("breakpoint", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property breakpoint_selection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("breakpoint_selection", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property breakpoints() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("breakpoints", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property breakpoints_selection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("breakpoints_selection", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property brick_trowel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("brick_trowel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property brickwall() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("brickwall", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bridge() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bridge", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property briefcase() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("briefcase", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property briefcase_document() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("briefcase_document", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property briefcase2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("briefcase2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property briefcase2_document() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("briefcase2_document", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property brush() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("brush", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bucket() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bucket", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bug() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bug", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bug2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bug2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property building_block() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("building_block", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bull() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bull", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bulldozer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bulldozer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bullet_square_blue() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bullet_square_blue", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bullet_square_green() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bullet_square_green", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bullet_square_grey() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bullet_square_grey", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bullet_square_red() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bullet_square_red", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bullet_square_yellow() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bullet_square_yellow", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bullet_train() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bullet_train", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bullets() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bullets", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property buoy() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("buoy", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bus() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bus", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property bus2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bus2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property businessmen() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("businessmen", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property businesspeople() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("businesspeople", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property businesspeople2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("businesspeople2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property businessperson() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("businessperson", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property businessperson2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("businessperson2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property businesswoman() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("businesswoman", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property businesswomen() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("businesswomen", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property button() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("button", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property c_clamp() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("c_clamp", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cabinet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cabinet", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cabinet_flash() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cabinet_flash", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cabinet_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cabinet_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cabinet_warning() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cabinet_warning", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cabinet2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cabinet2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cactus() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cactus", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property caesar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("caesar", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cake() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cake", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cake_slice() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cake_slice", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property cake2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("cake2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property calculator() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("calculator", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property calendar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("calendar", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
