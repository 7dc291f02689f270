#Division
id,string,Unique identifier
class,string,Style class
align,string#left#center#right#justify,Alignment of the contents
style,string,Inline style
