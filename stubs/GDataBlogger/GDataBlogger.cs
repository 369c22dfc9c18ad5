// STAND-IN, NOT THE REAL LIBRARY. The Google GData client library (Google.GData.Client, Google.GData.Blogger)
// is not served by any registry here and the Blogger service cannot be reached, so this project stands in
// for both: the few types and members DaltaRex's FrmBlogger calls, written from that caller, doing the
// service's work on this machine. Nothing goes to the network.
//
// Storage (plain files), under the folder named by the environment variable BLOGGER_STANDIN_DIR, by default
// <application data>/DaltaRex/BloggerStandIn (%APPDATA% on Windows, ~/.config on Linux/Mono):
//   <root>/<account>/password.txt       the account's password (first line; a trailing newline is ignored)
//   <root>/<account>/<blog title>/      one folder per blog; the folder name is the blog's title
//   <root>/<account>/<blog>/post-*.xml  one Atom <entry> per post: title, HTML content, dates, categories
//   <root>/<account>/<blog>/index.html  the blog's page, rewritten by the stand-in after each post
// Query of the blogs feed returns the signed-in account's blogs: PostUri is the blog folder's file: URI
// (what Insert takes), AlternateUri.Content the path of the blog's index.html ("Open blog").
// An unknown account or a wrong password throws AuthenticationException, as a failed sign-in does.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Authentication;
using System.Text;
using System.Xml.Linq;
using Google.GData.Client;

namespace Google.GData.Client
{
    public class GDataCredentials
    {
        public GDataCredentials(string username, string password) { Username = username; Password = password; }
        public string Username { get; }
        public string Password { get; }
    }

    public class AtomCategory
    {
        public string Scheme { get; set; }
        public string Term { get; set; }
    }

    public class AtomTextConstruct
    {
        public string Text { get; set; }
    }

    public class AtomContent
    {
        public string Content { get; set; }
        public string Type { get; set; } = "text";
    }

    public class AtomUri
    {
        public AtomUri(string content) { Content = content; }
        public string Content { get; set; }
        public override string ToString() => Content;
    }
}

namespace Google.GData.Blogger
{
    public class BloggerQuery
    {
        public Uri Uri { get; set; }
    }

    public class BloggerEntry
    {
        public AtomTextConstruct Title { get; } = new AtomTextConstruct();
        public AtomContent Content { get; } = new AtomContent();
        public List<AtomCategory> Categories { get; } = new List<AtomCategory>();
        public DateTime Published { get; set; }
        public DateTime Updated { get; set; }
        /// <summary>For a blog: the address new posts go to (Insert). Null for a new entry.</summary>
        public AtomUri PostUri { get; set; }
        /// <summary>For a blog: where it can be read (its index.html); for a post: its stored file.</summary>
        public AtomUri AlternateUri { get; set; }
    }

    public class BloggerFeed
    {
        public List<BloggerEntry> Entries { get; } = new List<BloggerEntry>();
    }

    public class BloggerService
    {
        private static readonly XNamespace Atom = "http://www.w3.org/2005/Atom";

        public BloggerService(string applicationName) { ApplicationName = applicationName; }
        public string ApplicationName { get; }
        public GDataCredentials Credentials { get; set; }

        public static string RootFolder
        {
            get
            {
                string dir = Environment.GetEnvironmentVariable("BLOGGER_STANDIN_DIR");
                return string.IsNullOrEmpty(dir)
                    ? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DaltaRex", "BloggerStandIn")
                    : dir;
            }
        }

        /// <summary>Serves the blogs feed (…/feeds/default/blogs): the signed-in account's blogs.</summary>
        public BloggerFeed Query(BloggerQuery query)
        {
            string account = SignIn();
            if (query?.Uri == null || !query.Uri.AbsolutePath.TrimEnd('/').EndsWith("/blogs"))
                throw new NotSupportedException("The stand-in serves only the blogs feed, not " + query?.Uri);
            var feed = new BloggerFeed();
            foreach (string blogDir in Directory.GetDirectories(account).OrderBy(d => d, StringComparer.OrdinalIgnoreCase))
            {
                if (!File.Exists(Path.Combine(blogDir, "index.html"))) WriteIndex(blogDir);
                var blog = new BloggerEntry
                {
                    Published = Directory.GetCreationTime(blogDir),
                    Updated = Directory.GetLastWriteTime(blogDir),
                    PostUri = new AtomUri(new Uri(blogDir).AbsoluteUri),
                    AlternateUri = new AtomUri(Path.Combine(blogDir, "index.html")),
                };
                blog.Title.Text = Path.GetFileName(blogDir);
                feed.Entries.Add(blog);
            }
            return feed;
        }

        /// <summary>Stores the post in the blog named by postUri (a PostUri from Query) and returns the
        /// stored post, with Published set (now, when the entry had none).</summary>
        public BloggerEntry Insert(Uri postUri, BloggerEntry entry)
        {
            string account = SignIn();
            string blogDir = postUri.IsFile ? Path.GetFullPath(postUri.LocalPath).TrimEnd(Path.DirectorySeparatorChar) : null;
            if (blogDir == null || !Directory.Exists(blogDir) ||
                !string.Equals(Path.GetDirectoryName(blogDir), account, StringComparison.OrdinalIgnoreCase))
                throw new ArgumentException("No blog of this account at " + postUri, nameof(postUri));
            DateTime now = DateTime.Now;
            DateTime published = entry.Published.Ticks != 0 ? entry.Published : now;
            DateTime updated = entry.Updated.Ticks != 0 ? entry.Updated : published;
            var xml = new XElement(Atom + "entry",
                new XElement(Atom + "title", entry.Title.Text ?? ""),
                new XElement(Atom + "content", new XAttribute("type", entry.Content.Type ?? "text"), entry.Content.Content ?? ""),
                new XElement(Atom + "published", XmlDate(published)),
                new XElement(Atom + "updated", XmlDate(updated)),
                entry.Categories.Select(c => new XElement(Atom + "category",
                    new XAttribute("scheme", c.Scheme ?? ""), new XAttribute("term", c.Term ?? ""))));
            string file = Path.Combine(blogDir, "post-" + now.ToString("yyyyMMdd-HHmmss") + "-" + Guid.NewGuid().ToString("N").Substring(0, 8) + ".xml");
            xml.Save(file);
            WriteIndex(blogDir);
            return ReadPost(file);
        }

        /// <summary>Checks the credentials against the account folder and returns that folder.</summary>
        private string SignIn()
        {
            string user = Credentials?.Username ?? "";
            string accountDir = Path.GetFullPath(Path.Combine(RootFolder, user));
            string pwdFile = Path.Combine(accountDir, "password.txt");
            if (user.Length == 0 || Path.GetFileName(user) != user || user == ".." || !File.Exists(pwdFile))
                throw new AuthenticationException("Unknown account: " + user);
            string stored = File.ReadAllLines(pwdFile).FirstOrDefault() ?? "";
            if (stored != Credentials.Password)
                throw new AuthenticationException("Wrong password for " + user);
            return accountDir;
        }

        private static string XmlDate(DateTime d) => d.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz");

        private static BloggerEntry ReadPost(string file)
        {
            XElement xml = XElement.Load(file);
            var post = new BloggerEntry
            {
                Published = DateTime.Parse((string)xml.Element(Atom + "published")),
                Updated = DateTime.Parse((string)xml.Element(Atom + "updated")),
                AlternateUri = new AtomUri(file),
            };
            post.Title.Text = (string)xml.Element(Atom + "title");
            post.Content.Content = (string)xml.Element(Atom + "content");
            post.Content.Type = (string)xml.Element(Atom + "content").Attribute("type");
            post.Categories.AddRange(xml.Elements(Atom + "category").Select(c =>
                new AtomCategory { Scheme = (string)c.Attribute("scheme"), Term = (string)c.Attribute("term") }));
            return post;
        }

        /// <summary>Writes the blog's page: its posts, newest first.</summary>
        private static void WriteIndex(string blogDir)
        {
            string title = WebUtility.HtmlEncode(Path.GetFileName(blogDir));
            var html = new StringBuilder("<!DOCTYPE html>\n<html><head><meta charset=\"utf-8\"><title>" + title + "</title></head><body>\n<h1>" + title + "</h1>\n");
            foreach (var post in Directory.GetFiles(blogDir, "post-*.xml").Select(ReadPost).OrderByDescending(p => p.Published))
            {
                html.Append("<article><h2>" + WebUtility.HtmlEncode(post.Title.Text) + "</h2>\n<p><small>" + post.Published.ToString("f") + "</small></p>\n");
                html.Append(post.Content.Type == "html" ? post.Content.Content : "<p>" + WebUtility.HtmlEncode(post.Content.Content) + "</p>");
                if (post.Categories.Count > 0)
                    html.Append("\n<p>Labels: " + WebUtility.HtmlEncode(string.Join(", ", post.Categories.Select(c => c.Term))) + "</p>");
                html.Append("</article>\n");
            }
            File.WriteAllText(Path.Combine(blogDir, "index.html"), html.Append("</body></html>\n").ToString(), new UTF8Encoding(false));
        }
    }
}
