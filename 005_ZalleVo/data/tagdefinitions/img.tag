#Image
src,string,The address of the image
alt,string,Text shown in place of the image
width,number,Width in pixels
height,number,Height in pixels
border,number,Border width in pixels
