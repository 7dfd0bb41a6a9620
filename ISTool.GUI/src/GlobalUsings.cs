global using StringResource = ISTool.GUI.Resources.StringResource;
global using ImageResource = ISTool.GUI.Resources.ImageResource;
